' Builds and runs six kinds of lookup query, chosen by the leading number of the report-type
' combo, and shows each result either in an on-form grid or in the shared report preview form.
' Changing the report type refills the checklist of columns. A query or preview click goes through
' MontaConsulta, which asks for a print mode when previewing and then calls the matching Imprimir_
' routine. Each routine joins the search text and filter boxes into criteria text, passes that
' through the database object, and appends the checked column names. Initialize must run before
' any query, because it creates the grid loader that the routines use.
Imports QUAVOTRA.Visual
Imports NORRARA
Imports NORRARA.Dados
Imports QUAVOTRA

Public NotInheritable Class AuxiliaryQueryForm
    ''' <summary>
    ''' Print mode chosen by ReportFormatting.SelectPrintMode in MontaConsulta. It is kept so that
    ''' RunPrintJob receives the same mode after the report routine has loaded the preview.
    ''' </summary>
    Private ModoImpressao As ModosImpressao

    ''' <summary>
    ''' Copy of the PrintFlag argument of MontaConsulta. The Imprimir_ routines read it to choose
    ''' between the preview form and the grid.
    ''' </summary>
    Private vPrintFlag As Boolean
    ''' <summary>
    ''' Created and bound to ResultGrid in Initialize. Every non-print query loads through it, so it
    ''' is Nothing until Initialize has run.
    ''' </summary>
    Private auxiliar As GridLoader
    ''' <summary>
    ''' Read at the end of MontaConsulta. A grid query switches the form to the cleared style only
    ''' while this holds ConsultaDisponivel.
    ''' </summary>
    Public vConsultaOk As SituacaoConsultas

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Rebuilds the column checklist for the newly chosen report type and puts the form back in the
    ''' available-query style, so an earlier result is no longer marked as current.
    ''' </summary>
    Private Sub ReportTypeCombo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ReportTypeCombo.SelectedIndexChanged
        SelectionList.Items.Clear()
        FormHelpers.ApplyConsultaStatusStyle(Me, SituacaoConsultas.ConsultaDisponivel)

        ' Val reads only the leading number of the item text, so the item texts must begin with 0
        ' to 5. Text with no leading digits gives 0 and selects the first list. Any other number
        ' leaves the checklist empty.
        Select Case Val(ReportTypeCombo.Text)
            Case 0
                ' Each item takes a name, a caption and an empty third value. The names are what
                ' JoinCheckedItemNames later joins into the column part of the SQL, so the order
                ' of these Add calls is the column order.
                SelectionList.Items.Add(ResourceStrings.Lookup(735110361), ResourceStrings.Lookup(735062240), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110336), ResourceStrings.Lookup(735083672), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110317), ResourceStrings.Lookup(735069505), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110297), ResourceStrings.Lookup(735069446), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735062752), ResourceStrings.Lookup(735069931), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110272), ResourceStrings.Lookup(735069871), String.Empty)
            ' Type 1 offers the same six columns as type 0. Only the SQL head and the title in
            ' Imprimir_1 differ.
            Case 1
                SelectionList.Items.Add(ResourceStrings.Lookup(735110361), ResourceStrings.Lookup(735062240), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110336), ResourceStrings.Lookup(735083672), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110317), ResourceStrings.Lookup(735069505), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110297), ResourceStrings.Lookup(735069446), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735062752), ResourceStrings.Lookup(735069931), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110272), ResourceStrings.Lookup(735069871), String.Empty)
            ' Type 2 offers eleven columns. The second entry uses the same name as in types 0 and
            ' 1 but a different caption.
            Case 2
                SelectionList.Items.Add(ResourceStrings.Lookup(735110336), ResourceStrings.Lookup(735110252), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735062752), ResourceStrings.Lookup(735069931), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110361), ResourceStrings.Lookup(735062240), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735062298), ResourceStrings.Lookup(735062313), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110227), ResourceStrings.Lookup(735067748), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110205), ResourceStrings.Lookup(735070715), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735062775), ResourceStrings.Lookup(735110185), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110167), ResourceStrings.Lookup(735110144), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110317), ResourceStrings.Lookup(735059923), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110297), ResourceStrings.Lookup(735069446), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110272), ResourceStrings.Lookup(735069871), String.Empty)
            ' Types 3 and 4 offer the same ten columns. The two reports differ in their SQL head
            ' and in the column formats they pass on.
            Case 3
                SelectionList.Items.Add(ResourceStrings.Lookup(735110361), ResourceStrings.Lookup(735062240), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110336), ResourceStrings.Lookup(735110252), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735062298), ResourceStrings.Lookup(735062313), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110227), ResourceStrings.Lookup(735067748), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735062775), ResourceStrings.Lookup(735110185), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110167), ResourceStrings.Lookup(735110144), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110317), ResourceStrings.Lookup(735069505), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110297), ResourceStrings.Lookup(735069446), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735062752), ResourceStrings.Lookup(735069931), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110272), ResourceStrings.Lookup(735069871), String.Empty)
            Case 4
                SelectionList.Items.Add(ResourceStrings.Lookup(735110361), ResourceStrings.Lookup(735062240), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110336), ResourceStrings.Lookup(735110252), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735062298), ResourceStrings.Lookup(735062313), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110227), ResourceStrings.Lookup(735067748), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735062775), ResourceStrings.Lookup(735110185), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110167), ResourceStrings.Lookup(735110144), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110317), ResourceStrings.Lookup(735069505), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110297), ResourceStrings.Lookup(735069446), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735062752), ResourceStrings.Lookup(735069931), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110272), ResourceStrings.Lookup(735069871), String.Empty)
            ' Type 5 offers two entries only. Imprimir_5 joins them without the flag value the
            ' other routines pass and adds a prefix of its own.
            Case 5
                SelectionList.Items.Add(ResourceStrings.Lookup(735110627), ResourceStrings.Lookup(735062240), String.Empty)
                SelectionList.Items.Add(ResourceStrings.Lookup(735110610), ResourceStrings.Lookup(735110252), String.Empty)
        End Select
        ' Checks every entry, so by default a query selects all the columns listed for the type.
        NORRARA.Visual.WinForms.Base.MarcarTodos(SelectionList, True)
    End Sub

    ''' <summary>
    ''' Runs the query into the on-form grid.
    ''' </summary>
    Private Sub QueryButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles QueryButton.Click
        MontaConsulta(False)
    End Sub

    ''' <summary>
    ''' Runs the same query, but into the report preview and then a print job.
    ''' </summary>
    Private Sub PreviewButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PreviewButton.Click
        MontaConsulta(True)
    End Sub

    ''' <summary>
    ''' Dispatches to the Imprimir_ routine for the current report type. The form is disabled while
    ''' it runs and re-enabled on every path, including a cancelled print-mode choice. Errors inside
    ''' the routines are shown by their own handlers and do not reach here.
    ''' </summary>
    Private Sub MontaConsulta(ByVal PrintFlag As Boolean)
        Dim vSelecao As Boolean = False

        ' Store the flag before calling any Imprimir_ routine, because they read the field and not
        ' an argument.
        Me.vPrintFlag = PrintFlag

        ' Blocks further clicks on the form while the query and load run.
        Me.Enabled = False

        ' Uses the same Val rule as the checklist handler, so the checklist and the query always
        ' refer to the same report type.
        Select Case Val(ReportTypeCombo.Text)
            Case 0
                If PrintFlag Then
                    ' Only types 2 and 4 pass False as the first argument. The other four types
                    ' pass True. When the user cancels, nothing is queried.
                    ModoImpressao = ReportFormatting.SelectPrintMode(True, True, Nothing, String.Empty)
                    If ModoImpressao = ModosImpressao.CancelarImpressao Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Imprimir_0()
            Case 1
                If PrintFlag Then
                    ModoImpressao = ReportFormatting.SelectPrintMode(True, True, Nothing, String.Empty)
                    If ModoImpressao = ModosImpressao.CancelarImpressao Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Imprimir_1()
            Case 2
                If PrintFlag Then
                    ModoImpressao = ReportFormatting.SelectPrintMode(False, True, Nothing, String.Empty)
                    If ModoImpressao = ModosImpressao.CancelarImpressao Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Imprimir_2()
            Case 3
                If PrintFlag Then
                    ModoImpressao = ReportFormatting.SelectPrintMode(True, True, Nothing, String.Empty)
                    If ModoImpressao = ModosImpressao.CancelarImpressao Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Imprimir_3()
            Case 4
                If PrintFlag Then
                    ModoImpressao = ReportFormatting.SelectPrintMode(False, True, Nothing, String.Empty)
                    If ModoImpressao = ModosImpressao.CancelarImpressao Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Imprimir_4()
            Case 5
                If PrintFlag Then
                    ModoImpressao = ReportFormatting.SelectPrintMode(True, True, Nothing, String.Empty)
                    If ModoImpressao = ModosImpressao.CancelarImpressao Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Imprimir_5()
        End Select

        ' Re-enables the form before the finishing steps, so the print job and the focus change
        ' below run with the form usable again.
        Me.Enabled = True

        If Not vSelecao Then
            ' Only a grid query changes the style here. A preview leaves the form in whatever
            ' style it had.
            If Not PrintFlag And vConsultaOk = SituacaoConsultas.ConsultaDisponivel Then
                FormHelpers.ApplyConsultaStatusStyle(Me, SituacaoConsultas.ConsultaLimpa)
            End If

            ' The preview content was already loaded by the report routine. This sends it to the
            ' print job with the mode chosen above.
            If PrintFlag Then
                ReportFormatting.RunPrintJob(ModoImpressao, True, False, False, String.Empty, False)
            End If
            ' Brings this form back in front of the preview or grid output and selects it.
            Me.BringToFront()
            NORRARA.Visual.WinForms.Base.SelecionaObjeto(Me, True, True)
        End If

    End Sub

    ''' <summary>
    ''' Sets the icon, registers the window with the main form's viewer list by its title and name,
    ''' and then runs the one-time setup.
    ''' </summary>
    Private Sub frmGenerico_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Icon = QUAVOTRA.ResLib.AppResLib.RecIcone(ResourceStrings.Lookup(735056216))
        My.Forms.MainForm.UpdateViewerList(Me.Text, Me.Name, False)
        Initialize(False)
    End Sub

    ''' <summary>
    ''' Calls the main form's viewer list with the same arguments as in Load, then disposes the
    ''' form.
    ''' </summary>
    Private Sub frmGenerico_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.UpdateViewerList(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Makes Initialize a one-time setup unless it is forced.
    ''' </summary>
    Private initialized As Boolean

    ''' <summary>
    ''' Fills both combos, configures the digits box and binds the grid loader. With force set to
    ''' True it rebuilds everything, even after an earlier run.
    ''' </summary>
    Public Sub Initialize(Optional ByVal force As Boolean = False)
        If force OrElse Not Me.initialized Then
            StatusCombo.Items.Clear()
            StatusCombo.Items.Add(ResourceStrings.Lookup(735080224))
            StatusCombo.Items.Add(ResourceStrings.Lookup(735110583))
            StatusCombo.Items.Add(ResourceStrings.Lookup(735110564))
            ' Index 0 is the item that the query routines compare against to decide that no status
            ' clause is needed.
            StatusCombo.SelectedIndex = 0

            ReportTypeCombo.Items.Clear()
            ReportTypeCombo.Items.Add(ResourceStrings.Lookup(735056595))
            ReportTypeCombo.Items.Add(ResourceStrings.Lookup(735110545))
            ReportTypeCombo.Items.Add(ResourceStrings.Lookup(735110511))
            ReportTypeCombo.Items.Add(ResourceStrings.Lookup(735110465))
            ReportTypeCombo.Items.Add(ResourceStrings.Lookup(735110433))
            ReportTypeCombo.Items.Add(ResourceStrings.Lookup(735110899))
            ' Setting the index after Clear moves it from -1 to 0, which raises
            ' SelectedIndexChanged and fills the checklist for type 0 during setup.
            ReportTypeCombo.SelectedIndex = 0

            ' Configures the box for integer input. Its text is joined into the criteria as a bare
            ' number, without the quote doubling used for the text boxes.
            MaxDigitsBox.Configura(NORRARA.Visual.WinForms.TiposDadosForms.Inteiro, Nothing, Nothing, 0, False)
            ' A new loader is created on every forced run and replaces the previous one.
            auxiliar = New GridLoader
            auxiliar.Initialize(ResultGrid)
            ' Hooks the form's closing save through FormHelpers.
            FormHelpers.AttachFormClosingSave(Me)
            ' Set last, so an exception earlier in setup leaves it False and the next call tries
            ' again.
            Me.initialized = True
        End If
    End Sub

    ''' <summary>
    ''' Doubles every single quote so that user text placed between quotes remains one literal. For
    ''' example, O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function SqlTexto(ByVal valor As String) As String
        Return Replace(valor, "'", "''")
    End Function

    ''' <summary>
    ''' Report type 0. Builds the criteria and the column list, then loads six formatted columns
    ''' into the preview or the grid.
    ''' </summary>
    Private Sub Imprimir_0()
        Try
            Dim mSelecao As String
            Dim vSQL As String
            Dim vFiltro As String

            ' The shared search clause comes first. Each non-empty filter box adds a fragment with
            ' its text wrapped in StarSeparator. The digits box adds its raw number. A status
            ' other than the first item adds the leading number of its text through Val.
            vFiltro = FiltroPesquisa() & _
                If(NameFilterBox.Text <> String.Empty, ResourceStrings.Lookup(735110856) & AppRuntime.StarSeparator & SqlTexto(NameFilterBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(ValueFilterBox.Text <> String.Empty, ResourceStrings.Lookup(735110824) & AppRuntime.StarSeparator & SqlTexto(ValueFilterBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(CodeFilterBox.Text <> String.Empty, ResourceStrings.Lookup(735110791) & AppRuntime.StarSeparator & SqlTexto(CodeFilterBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(MaxDigitsBox.Text <> String.Empty, ResourceStrings.Lookup(735110754) & MaxDigitsBox.Text & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(StatusCombo.Text <> ResourceStrings.Lookup(735080224), ResourceStrings.Lookup(735110728) & CStr(Val(StatusCombo.Text)), String.Empty)
            ' The joined fragments go through the database object's MontaCriteriosSql before being
            ' placed into the SQL text.
            vFiltro = AppRuntime.GetDatabase().MontaCriteriosSql(vFiltro, True)

            ' The True argument here is the difference from Imprimir_5, which passes False.
            ' Unchecked entries are left out.
            mSelecao = FormHelpers.JoinCheckedItemNames(SelectionList, True, String.Empty)

            ' The SQL is built as head, then criteria, then a fixed separator, then the checked
            ' column names.
            vSQL = ResourceStrings.Lookup(735110696) & vFiltro & ResourceStrings.Lookup(735079340) & mSelecao

            ' Both branches receive the same title, SQL and format array, so the preview and the
            ' grid show identical columns.
            If vPrintFlag Then
                ' Each array entry is a column format. A run of '@' characters, here 40 or 20, is
                ' joined to the same suffix to size a text column.
                My.Forms.ReportPreviewForm.LoadContent(ResourceStrings.Lookup(735111020), vSQL, New String() {ResourceStrings.Lookup(735110984), New String("@"c, 40) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735069897), ResourceStrings.Lookup(735074595), New String("@"c, 20) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735069897)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty)
            Else
                auxiliar.LoadData(ResourceStrings.Lookup(735111020), vSQL, New String() {ResourceStrings.Lookup(735110984), New String("@"c, 40) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735069897), ResourceStrings.Lookup(735074595), New String("@"c, 20) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735069897)}, True, True, Nothing)
            End If
        Catch ex As Exception
            ' Any failure while building or loading is shown to the user and swallowed.
            ' MontaConsulta then carries on with its finishing steps.
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub

    ''' <summary>
    ''' Report type 1. Same criteria and column list as type 0, but with its own SQL head, title and
    ''' five column formats.
    ''' </summary>
    Private Sub Imprimir_1()
        Try
            Dim mSelecao As String
            Dim vSQL As String
            Dim vFiltro As String

            vFiltro = FiltroPesquisa() & _
                If(NameFilterBox.Text <> String.Empty, ResourceStrings.Lookup(735110856) & AppRuntime.StarSeparator & SqlTexto(NameFilterBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(ValueFilterBox.Text <> String.Empty, ResourceStrings.Lookup(735110824) & AppRuntime.StarSeparator & SqlTexto(ValueFilterBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(CodeFilterBox.Text <> String.Empty, ResourceStrings.Lookup(735110791) & AppRuntime.StarSeparator & SqlTexto(CodeFilterBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(MaxDigitsBox.Text <> String.Empty, ResourceStrings.Lookup(735110754) & MaxDigitsBox.Text & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(StatusCombo.Text <> ResourceStrings.Lookup(735080224), ResourceStrings.Lookup(735110728) & CStr(Val(StatusCombo.Text)), String.Empty)
            vFiltro = AppRuntime.GetDatabase().MontaCriteriosSql(vFiltro, True)

            mSelecao = FormHelpers.JoinCheckedItemNames(SelectionList, True, String.Empty)

            vSQL = ResourceStrings.Lookup(735110968) & vFiltro & ResourceStrings.Lookup(735079340) & mSelecao

            ' Reads the same field as the other routines. The Me. prefix makes no difference.
            If Me.vPrintFlag Then
                My.Forms.ReportPreviewForm.LoadContent(ResourceStrings.Lookup(735109251), vSQL, New String() {ResourceStrings.Lookup(735110984), New String("@"c, 40) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735109207), New String("@"c, 20) & ResourceStrings.Lookup(735078529), New String("@"c, 20) & ResourceStrings.Lookup(735078529)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty)
            Else
                auxiliar.LoadData(ResourceStrings.Lookup(735109251), vSQL, New String() {ResourceStrings.Lookup(735110984), New String("@"c, 40) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735109207), New String("@"c, 20) & ResourceStrings.Lookup(735078529), New String("@"c, 20) & ResourceStrings.Lookup(735078529)}, True, True, Nothing)
            End If
        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub

    ''' <summary>
    ''' Report type 2. Runs the SQL once into Rec only to put its RecordCount into the title, then
    ''' hands the same SQL text on with thirteen column formats.
    ''' </summary>
    Private Sub Imprimir_2()
        Try
            Dim mSelecao As String
            Dim vSQL As String
            Dim vFiltro As String
            ' Starts as Nothing and is filled by TBExecutaSql through its second argument.
            Dim Rec As Recordset = Nothing

            vFiltro = FiltroPesquisa() & _
                If(NameFilterBox.Text <> String.Empty, ResourceStrings.Lookup(735110856) & AppRuntime.StarSeparator & SqlTexto(NameFilterBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(ValueFilterBox.Text <> String.Empty, ResourceStrings.Lookup(735110824) & AppRuntime.StarSeparator & SqlTexto(ValueFilterBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(CodeFilterBox.Text <> String.Empty, ResourceStrings.Lookup(735110791) & AppRuntime.StarSeparator & SqlTexto(CodeFilterBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(MaxDigitsBox.Text <> String.Empty, ResourceStrings.Lookup(735110754) & MaxDigitsBox.Text & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(StatusCombo.Text <> ResourceStrings.Lookup(735080224), ResourceStrings.Lookup(735110728) & CStr(Val(StatusCombo.Text)), String.Empty)
            vFiltro = AppRuntime.GetDatabase().MontaCriteriosSql(vFiltro, True)

            mSelecao = FormHelpers.JoinCheckedItemNames(SelectionList, True, String.Empty)

            vSQL = ResourceStrings.Lookup(735109195) & vFiltro & ResourceStrings.Lookup(735079340) & mSelecao

            ' If this execution throws, the catch below shows the error and nothing is loaded.
            AppRuntime.GetDatabase().TBExecutaSql(vSQL, Rec, String.Empty, True, String.Empty, False)

            If vPrintFlag Then
                ' Title is the first fragment, the record count and the closing fragment. For
                ' example, 42 rows put "42" between the two resource strings.
                My.Forms.ReportPreviewForm.LoadContent(ResourceStrings.Lookup(735109480) & CStr(CType(Rec, IRecordset).RecordCount) & ResourceStrings.Lookup(735109436), vSQL, New String() {ResourceStrings.Lookup(735110984), New String("@"c, 40) & ResourceStrings.Lookup(735078529), New String("@"c, 15) & ResourceStrings.Lookup(735078529), New String("@"c, 15) & ResourceStrings.Lookup(735078529), New String("@"c, 15) & ResourceStrings.Lookup(735078529), New String("@"c, 80) & ResourceStrings.Lookup(735078529), New String("@"c, 20) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735069897), New String("@"c, 40) & ResourceStrings.Lookup(735078529), New String("@"c, 10) & ResourceStrings.Lookup(735078529), New String("@"c, 20) & ResourceStrings.Lookup(735078529), New String("@"c, 20) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735109429)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty)
            Else
                auxiliar.LoadData(ResourceStrings.Lookup(735109480) & CStr(CType(Rec, IRecordset).RecordCount) & ResourceStrings.Lookup(735109436), vSQL, New String() {ResourceStrings.Lookup(735110984), New String("@"c, 40) & ResourceStrings.Lookup(735078529), New String("@"c, 15) & ResourceStrings.Lookup(735078529), New String("@"c, 15) & ResourceStrings.Lookup(735078529), New String("@"c, 15) & ResourceStrings.Lookup(735078529), New String("@"c, 80) & ResourceStrings.Lookup(735078529), New String("@"c, 20) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735069897), New String("@"c, 40) & ResourceStrings.Lookup(735078529), New String("@"c, 10) & ResourceStrings.Lookup(735078529), New String("@"c, 20) & ResourceStrings.Lookup(735078529), New String("@"c, 20) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735109429)}, True, True, Nothing)
            End If
            ' Releases the reference once the count has been read.
            Rec = Nothing
        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub

    ''' <summary>
    ''' Report type 3. Follows the counting pattern of type 2 with a different SQL head and title
    ''' and seven column formats.
    ''' </summary>
    Private Sub Imprimir_3()
        Try
            Dim mSelecao As String
            Dim vSQL As String
            Dim vFiltro As String
            Dim Rec As Recordset = Nothing

            vFiltro = FiltroPesquisa() & _
                If(NameFilterBox.Text <> String.Empty, ResourceStrings.Lookup(735110856) & AppRuntime.StarSeparator & SqlTexto(NameFilterBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(ValueFilterBox.Text <> String.Empty, ResourceStrings.Lookup(735110824) & AppRuntime.StarSeparator & SqlTexto(ValueFilterBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(CodeFilterBox.Text <> String.Empty, ResourceStrings.Lookup(735110791) & AppRuntime.StarSeparator & SqlTexto(CodeFilterBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(MaxDigitsBox.Text <> String.Empty, ResourceStrings.Lookup(735110754) & MaxDigitsBox.Text & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(StatusCombo.Text <> ResourceStrings.Lookup(735080224), ResourceStrings.Lookup(735110728) & CStr(Val(StatusCombo.Text)), String.Empty)
            vFiltro = AppRuntime.GetDatabase().MontaCriteriosSql(vFiltro, True)

            mSelecao = FormHelpers.JoinCheckedItemNames(SelectionList, True, String.Empty)

            vSQL = ResourceStrings.Lookup(735109411) & vFiltro & ResourceStrings.Lookup(735079340) & mSelecao

            AppRuntime.GetDatabase().TBExecutaSql(vSQL, Rec, String.Empty, True, String.Empty, False)

            If vPrintFlag Then
                My.Forms.ReportPreviewForm.LoadContent(ResourceStrings.Lookup(735109733) & CStr(CType(Rec, IRecordset).RecordCount) & ResourceStrings.Lookup(735109436), vSQL, New String() {ResourceStrings.Lookup(735110984), New String("@"c, 40) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735109207), New String("@"c, 20) & ResourceStrings.Lookup(735078529), New String("@"c, 20) & ResourceStrings.Lookup(735078529), New String("@"c, 15) & ResourceStrings.Lookup(735078529), New String("@"c, 15) & ResourceStrings.Lookup(735078529)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty)
            Else
                auxiliar.LoadData(ResourceStrings.Lookup(735109733) & CStr(CType(Rec, IRecordset).RecordCount) & ResourceStrings.Lookup(735109436), vSQL, New String() {ResourceStrings.Lookup(735110984), New String("@"c, 40) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735109207), New String("@"c, 20) & ResourceStrings.Lookup(735078529), New String("@"c, 20) & ResourceStrings.Lookup(735078529), New String("@"c, 15) & ResourceStrings.Lookup(735078529), New String("@"c, 15) & ResourceStrings.Lookup(735078529)}, True, True, Nothing)
            End If
            Rec = Nothing
        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub

    ''' <summary>
    ''' Report type 4. Uses the same title fragments as type 3 but a different SQL head and fifteen
    ''' column formats.
    ''' </summary>
    Private Sub Imprimir_4()
        Try
            Dim mSelecao As String
            Dim vSQL As String
            Dim vFiltro As String
            Dim Rec As Recordset = Nothing

            vFiltro = FiltroPesquisa() & _
                If(NameFilterBox.Text <> String.Empty, ResourceStrings.Lookup(735110856) & AppRuntime.StarSeparator & SqlTexto(NameFilterBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(ValueFilterBox.Text <> String.Empty, ResourceStrings.Lookup(735110824) & AppRuntime.StarSeparator & SqlTexto(ValueFilterBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(CodeFilterBox.Text <> String.Empty, ResourceStrings.Lookup(735110791) & AppRuntime.StarSeparator & SqlTexto(CodeFilterBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(MaxDigitsBox.Text <> String.Empty, ResourceStrings.Lookup(735110754) & MaxDigitsBox.Text & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(StatusCombo.Text <> ResourceStrings.Lookup(735080224), ResourceStrings.Lookup(735110728) & CStr(Val(StatusCombo.Text)), String.Empty)
            vFiltro = AppRuntime.GetDatabase().MontaCriteriosSql(vFiltro, True)

            mSelecao = FormHelpers.JoinCheckedItemNames(SelectionList, True, String.Empty)

            vSQL = ResourceStrings.Lookup(735116733) & vFiltro & ResourceStrings.Lookup(735079340) & mSelecao

            AppRuntime.GetDatabase().TBExecutaSql(vSQL, Rec, String.Empty, True, String.Empty, False)

            If vPrintFlag Then
                ' Unlike the other reports, this preview call passes -1 and 6 where the others
                ' pass 0 and -1. Its last column mask has 10 '@' characters, while the grid call
                ' below uses 20.
                My.Forms.ReportPreviewForm.LoadContent(ResourceStrings.Lookup(735109733) & CStr(CType(Rec, IRecordset).RecordCount) & ResourceStrings.Lookup(735109436), vSQL, New String() {ResourceStrings.Lookup(735110984), New String("@"c, 40) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735109207), New String("@"c, 20) & ResourceStrings.Lookup(735078529), New String("@"c, 20) & ResourceStrings.Lookup(735078529), New String("@"c, 15) & ResourceStrings.Lookup(735078529), New String("@"c, 15) & ResourceStrings.Lookup(735078529), New String("@"c, 40) & ResourceStrings.Lookup(735078529), New String("@"c, 10) & ResourceStrings.Lookup(735078529), New String("@"c, 20) & ResourceStrings.Lookup(735078529), New String("@"c, 20) & ResourceStrings.Lookup(735078529), New String("@"c, 20) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735069897), ResourceStrings.Lookup(735109429), New String("@"c, 10) & ResourceStrings.Lookup(735078529)}, String.Empty, -1, False, False, True, -1, 6, Nothing, String.Empty)
            Else
                auxiliar.LoadData(ResourceStrings.Lookup(735109733) & CStr(CType(Rec, IRecordset).RecordCount) & ResourceStrings.Lookup(735109436), vSQL, New String() {ResourceStrings.Lookup(735110984), New String("@"c, 40) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735109207), New String("@"c, 20) & ResourceStrings.Lookup(735078529), New String("@"c, 20) & ResourceStrings.Lookup(735078529), New String("@"c, 15) & ResourceStrings.Lookup(735078529), New String("@"c, 15) & ResourceStrings.Lookup(735078529), New String("@"c, 40) & ResourceStrings.Lookup(735078529), New String("@"c, 10) & ResourceStrings.Lookup(735078529), New String("@"c, 20) & ResourceStrings.Lookup(735078529), New String("@"c, 20) & ResourceStrings.Lookup(735078529), New String("@"c, 20) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735069897), ResourceStrings.Lookup(735109429), New String("@"c, 20) & ResourceStrings.Lookup(735078529)}, True, True, Nothing)
            End If
            Rec = Nothing
        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub

    ''' <summary>
    ''' Report type 5. Appends a value read from the ini file to the SQL and formats five columns
    ''' with a sign prefix from ReportFormatting.
    ''' </summary>
    Private Sub Imprimir_5()
        Try
            Dim vSQL As String
            Dim mSelecao As String
            Dim vFiltro As String
            Dim vTitulo As String
            Dim Rec As Recordset = Nothing

            vFiltro = FiltroPesquisa() & _
                If(NameFilterBox.Text <> String.Empty, ResourceStrings.Lookup(735110856) & AppRuntime.StarSeparator & SqlTexto(NameFilterBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(ValueFilterBox.Text <> String.Empty, ResourceStrings.Lookup(735110824) & AppRuntime.StarSeparator & SqlTexto(ValueFilterBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(CodeFilterBox.Text <> String.Empty, ResourceStrings.Lookup(735110791) & AppRuntime.StarSeparator & SqlTexto(CodeFilterBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(MaxDigitsBox.Text <> String.Empty, ResourceStrings.Lookup(735110754) & MaxDigitsBox.Text & ResourceStrings.Lookup(735076448), String.Empty) & _
                If(StatusCombo.Text <> ResourceStrings.Lookup(735080224), ResourceStrings.Lookup(735110728) & CStr(Val(StatusCombo.Text)), String.Empty)
            vFiltro = AppRuntime.GetDatabase().MontaCriteriosSql(vFiltro, True)

            ' Joined with False, unlike the other routines, and then wrapped below.
            mSelecao = FormHelpers.JoinCheckedItemNames(SelectionList, False, String.Empty)
            ' The separator fragment is added only when at least one entry is checked. With
            ' nothing checked, only the leading fragment remains.
            mSelecao = ResourceStrings.Lookup(735109703) & If(mSelecao = String.Empty, String.Empty, ResourceStrings.Lookup(735078907)) & mSelecao

            ' Here the criteria follow the head directly, and more fixed text comes after them,
            ' instead of the separator and column list used by the other reports.
            vSQL = ResourceStrings.Lookup(735109679) & vFiltro
            vSQL &= ResourceStrings.Lookup(735109925)
            ' The ini value goes through NORRARA.Numeros.ValExStr before it is joined into the SQL
            ' text. The selection stays last in the statement.
            vSQL = vSQL & ResourceStrings.Lookup(735109911) & NORRARA.Numeros.ValExStr(AppRuntime.Paths.IniFile.ReadValue(ResourceStrings.Lookup(735116493), ResourceStrings.Lookup(735116479), False), True) & ResourceStrings.Lookup(735116448) & mSelecao

            ' Runs the statement once into Rec. The count is not used in this report's title.
            AppRuntime.GetDatabase().TBExecutaSql(vSQL, Rec, String.Empty, True, String.Empty, False)

            ' Empty, so the title is the resource string alone.
            vTitulo = String.Empty
            If vPrintFlag Then
                ' The five trailing columns share one format: the same resource fragment followed
                ' by BuildSignPrefix(True).
                My.Forms.ReportPreviewForm.LoadContent(ResourceStrings.Lookup(735116783) & vTitulo, vSQL, New String() {ResourceStrings.Lookup(735082116), ResourceStrings.Lookup(735110984), New String("@"c, 40) & ResourceStrings.Lookup(735078529), New String("@"c, 14) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735116744) & ReportFormatting.BuildSignPrefix(True), ResourceStrings.Lookup(735116744) & ReportFormatting.BuildSignPrefix(True), ResourceStrings.Lookup(735116744) & ReportFormatting.BuildSignPrefix(True), ResourceStrings.Lookup(735116744) & ReportFormatting.BuildSignPrefix(True), ResourceStrings.Lookup(735116744) & ReportFormatting.BuildSignPrefix(True)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty)
            Else
                auxiliar.LoadData(ResourceStrings.Lookup(735116783) & vTitulo, vSQL, New String() {ResourceStrings.Lookup(735082116), ResourceStrings.Lookup(735110984), New String("@"c, 40) & ResourceStrings.Lookup(735078529), New String("@"c, 14) & ResourceStrings.Lookup(735078529), ResourceStrings.Lookup(735116744) & ReportFormatting.BuildSignPrefix(True), ResourceStrings.Lookup(735116744) & ReportFormatting.BuildSignPrefix(True), ResourceStrings.Lookup(735116744) & ReportFormatting.BuildSignPrefix(True), ResourceStrings.Lookup(735116744) & ReportFormatting.BuildSignPrefix(True), ResourceStrings.Lookup(735116744) & ReportFormatting.BuildSignPrefix(True)}, True, True, Nothing)
            End If
            Rec = Nothing
        Catch ex As Exception
            NORRARA.Geral.ExibeErros(ex, String.Empty)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the child form from a grid double-click. When a data row is hit, the code from column
    ''' 0 of that row is copied into the child form.
    ''' </summary>
    Private Sub ResultGrid_DblClick(ByVal row As Integer, ByVal col As Short) Handles ResultGrid.DblClick
        ' Any runtime error in this handler is skipped and execution goes on with the next
        ' statement, until On Error GoTo 0 turns handling back on.
        On Error Resume Next
        ' A negative row, as passed by the grid for a hit outside the data rows, opens the form
        ' without filling a code.
        If row < 0 Then
            FormHelpers.ShowFormWindow(My.Forms.ChildForm, False, False, True, True, ResourceStrings.Lookup(735082782), System.Windows.Forms.DialogResult.None)
        Else
            ' Every type that MontaConsulta handles fills the code. Case Else only opens the form.
            Select Case Val(ReportTypeCombo.Text)
                Case 0, 1, 2, 3, 4, 5
                    If FormHelpers.ShowFormWindow(My.Forms.ChildForm, False, False, True, True, ResourceStrings.Lookup(735082782), System.Windows.Forms.DialogResult.None) Then
                        ' Reads the grid's current Row, not the row argument. Val strips leading
                        ' zeros and stops at the first non-numeric character, so "00123" becomes
                        ' "123".
                        My.Forms.ChildForm.CampoCodigo.Text = CStr(Val(ResultGrid.TextMatrix(ResultGrid.Row, 0)))
                    End If
                ' Covers report numbers outside 0 to 5. The form opens with no code.
                Case Else
                    FormHelpers.ShowFormWindow(My.Forms.ChildForm, False, False, True, True, ResourceStrings.Lookup(735082782), System.Windows.Forms.DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Builds the leading clause that every report puts before its filter-box fragments, or returns
    ''' an empty string when the search box is blank.
    ''' </summary>
    Private Function FiltroPesquisa() As String
        Dim vFiltro As String
        ' With an empty search box, only the filter boxes and the status combo contribute
        ' criteria.
        If SearchTextBox.Text = String.Empty Then
            vFiltro = String.Empty
        Else
            ' The search text is used twice, each time quote-doubled and wrapped in StarSeparator,
            ' between three fixed fragments. Both comparisons therefore use the same typed value.
            vFiltro = ResourceStrings.Lookup(735116962) & AppRuntime.StarSeparator & SqlTexto(SearchTextBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735116928) & AppRuntime.StarSeparator & SqlTexto(SearchTextBox.Text) & AppRuntime.StarSeparator & ResourceStrings.Lookup(735065674)
        End If
        Return vFiltro
    End Function
End Class
