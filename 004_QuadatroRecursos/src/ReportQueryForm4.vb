' A report query form offers six report types through a combo box and adjusts the filter controls
' and the checked output list to the chosen type. It builds query text from the customer,
' supplier, item and date filters. MontaRelatorio is the single path for both buttons: it records
' whether the output is exported, then runs the Consulta routine that matches the combo's numeric
' value. That routine either fills the preview grid through the GridBinder or hands the same query
' and column formats to the shared print preview form. A Consulta routine that hits an error
' reports it and sets vFalhaConsulta, and MontaRelatorio then skips finishing printed output.
' Initialize must run before any query because it creates the grid binder and loads the report
' types.
#Region " Imports "

Imports NORRARA.Visual

#End Region

Partial Public NotInheritable Class ReportQueryForm4

#Region " Objetos Privados "

    ''' <summary>
    ''' Print mode chosen by ReportHelper.SelectPrintMode when MontaRelatorio exports. It is set
    ''' only on the export path and later handed to FinishPrintOutput, so a grid-only run leaves the
    ''' previous value in place.
    ''' </summary>
    Private vModoImpressao As ModosImpressao
    ''' <summary>
    ''' Copy of MontaRelatorio's argument, kept as a field because the Consulta routines take no
    ''' parameters. Each of them reads it to choose between the print preview form and the grid.
    ''' </summary>
    Private vExportando As Boolean
    ''' <summary>
    ''' Set by a Consulta routine when its query could not be built or run.
    ''' </summary>
    Private vFalhaConsulta As Boolean
    ''' <summary>
    ''' Created in Initialize and used by every Consulta routine's grid branch, so Initialize must
    ''' have run before the first query on the grid path.
    ''' </summary>
    Private vGridConfigurador As GridBinder
    ''' <summary>
    ''' Public status read by MontaRelatorio after a grid query: when it equals status value 1, the
    ''' form's status style is switched to value 2.
    ''' </summary>
    Public vConsultaOk As SituacaoConsultas
    ''' <summary>
    ''' Guards Initialize so that the combo list, the code box setup and the grid binder are built
    ''' once, unless a forced call asks for a rebuild.
    ''' </summary>
    Private vInicializado As Boolean

#End Region

#Region " Rotinas "

    ''' <summary>
    ''' Public entry for other code to rerun the current report into the grid. Passing Nothing for
    ''' sender and event args is enough because ConsultaAtual ignores both and calls
    ''' MontaRelatorio(False).
    ''' </summary>
    Public Sub RefreshQuery()
        ConsultaAtual(Nothing, Nothing)
    End Sub

    Private Sub ItemSearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ItemSearchButton.Click
        ' Opens the shared lookup dialog with ItemCodeBox as its target control; any text written
        ' to that box goes through ItemCodeBox_TextChanged, which refreshes ItemNameBox.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), ItemCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nenhum, String.Empty)
    End Sub

    ''' <summary>
    ''' Runs whenever the report type changes, including the change Initialize makes when it sets
    ''' SelectedIndex to 0. It first enables every filter control and empties ResultList, so each
    ''' type starts from the same state and only the cases below disable what does not apply.
    ''' </summary>
    Private Sub AtualizaTela(ByVal sender As Object, ByVal e As EventArgs) Handles ReportTypeCombo.SelectedIndexChanged

        ResultList.Items.Clear()
        PeriodLabel.Enabled = True
        EndDatePicker.Enabled = True
        StartDatePicker.Enabled = True
        CustomerLookupLink.Enabled = True
        CustomerCodeBox.Enabled = True
        CustomerSearchButton.Enabled = True
        CustomerNameBox.Enabled = True

        ' Resets the status style to value 1, replacing the style that MontaRelatorio applies
        ' after a successful grid query, since shown results no longer match the new type.
        FormStateHelpers.ApplyQueryStatusStyle(Me, CType(1, SituacaoConsultas))

        ' Val reads only the leading numeric part of the combo text, so the case is chosen by that
        ' number. Text without a leading number yields 0 and falls into the first case.
        Select Case Val(ReportTypeCombo.Text)
            Case 0
                ' Each ResultList entry carries a name, a caption and an empty third value. The
                ' Consulta routines join the checked names with JoinCheckedItemNames and append
                ' them to the end of their query text.
                ResultList.Items.Add(StringResources.GetCachedString(1275765776), StringResources.GetCachedString(1276822364), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1275765871), StringResources.GetCachedString(1276823479), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1275765828), StringResources.GetCachedString(1276825204), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1275766182), StringResources.GetCachedString(1276846250), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1275766204), StringResources.GetCachedString(1276828814), String.Empty)
            ' Types 1 and 5 feed Consulta2 and Consulta6, whose query uses neither the date range
            ' nor the customer code, so those controls are disabled here.
            Case 1, 5
                PeriodLabel.Enabled = False
                EndDatePicker.Enabled = False
                StartDatePicker.Enabled = False
                CustomerLookupLink.Enabled = False
                CustomerCodeBox.Enabled = False
                CustomerSearchButton.Enabled = False
                CustomerNameBox.Enabled = False

                ' Types 1 and 5 share the same three output entries, matching the identical
                ' selection shape of Consulta2 and Consulta6.
                ResultList.Items.Add(StringResources.GetCachedString(1275766171), StringResources.GetCachedString(1276846250), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1275766271), StringResources.GetCachedString(1276684478), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1275766051), StringResources.GetCachedString(1275766026), String.Empty)
            ' Types 2 to 4 keep the date range but drop the customer filter, since Consulta3 to
            ' Consulta5 build no customer criterion. Clearing CustomerCodeBox also fires
            ' CustomerCodeBox_TextChanged, which reloads CustomerNameBox using code 0.
            Case 2
                CustomerLookupLink.Enabled = False
                CustomerCodeBox.Enabled = False
                CustomerCodeBox.Text = String.Empty
            Case 3
                CustomerLookupLink.Enabled = False
                CustomerCodeBox.Enabled = False
                CustomerCodeBox.Text = String.Empty
            Case 4
                CustomerLookupLink.Enabled = False
                CustomerCodeBox.Enabled = False
                CustomerCodeBox.Text = String.Empty
        End Select

        ' Every added entry starts checked, so a query run right after a type change includes all
        ' listed items. Types 2 to 4 add no entries, so ResultList is left empty.
        ResultList.CheckAll(True)

    End Sub

    ''' <summary>
    ''' Query button path: runs MontaRelatorio with export off, so the result goes to the on-screen
    ''' grid.
    ''' </summary>
    Private Sub ConsultaAtual(ByVal sender As Object, ByVal e As EventArgs) Handles QueryButton.Click
        MontaRelatorio(False)
    End Sub

    ''' <summary>
    ''' View button path: asks for a print mode and sends the report to the print preview form.
    ''' </summary>
    Private Sub ExportaAtual(ByVal sender As Object, ByVal e As EventArgs) Handles ViewButton.Click
        MontaRelatorio(True)
    End Sub

    ''' <summary>
    ''' Shared driver for both buttons. The Select maps combo values 0 to 5 onto Consulta1 to
    ''' Consulta6, so value 1 runs Consulta2 and value 5 runs Consulta6. When exporting, each case
    ''' first asks for a print mode. A result of -1 re-enables the form and leaves before any query
    ''' runs.
    ''' </summary>
    Private Sub MontaRelatorio(ByVal vExportaRelatorio As Boolean)

        ' Per-run reset: the export flag is published for the Consulta routines, and the failure
        ' flag is cleared so an error from an earlier run cannot suppress this run's printed
        ' output.
        vExportando = vExportaRelatorio
        vFalhaConsulta = False
        ' The form stays disabled while the query runs; the early print-mode exits and the normal
        ' path below all set Enabled back to True.
        Me.Enabled = False

        Select Case Val(ReportTypeCombo.Text)
            Case 0
                If vExportaRelatorio Then
                    ' The same print-mode step repeats in each of the six cases, so a change to it
                    ' has to be made in every case.
                    Me.vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If CInt(vModoImpressao) = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Consulta1()
            Case 1
                If vExportaRelatorio Then
                    Me.vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If CInt(vModoImpressao) = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Consulta2()
            Case 2
                If vExportaRelatorio Then
                    Me.vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If CInt(vModoImpressao) = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Consulta3()
            Case 3
                If vExportaRelatorio Then
                    Me.vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If CInt(vModoImpressao) = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Consulta4()
            Case 4
                If vExportaRelatorio Then
                    Me.vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If CInt(vModoImpressao) = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Consulta5()
            Case 5
                If vExportaRelatorio Then
                    Me.vModoImpressao = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If CInt(vModoImpressao) = -1 Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                End If
                Consulta6()
        End Select

        Me.Enabled = True

        ' Status style 2 is applied only on the grid path and only when vConsultaOk holds value 1;
        ' an export leaves the style as it was.
        If Not vExportaRelatorio And vConsultaOk = CType(1, SituacaoConsultas) Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, CType(2, SituacaoConsultas))
        End If

        ' Output is finished with the mode chosen above only when no Consulta routine set
        ' vFalhaConsulta; a failed query skips this call.
        If vExportaRelatorio AndAlso Not vFalhaConsulta Then
            ReportHelper.FinishPrintOutput(vModoImpressao, True, False, False, String.Empty, False)
        End If

        ' Returns the form to the front and gives it focus once the query, and any print-mode
        ' dialog, has finished.
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)

    End Sub

    Private Sub SupplierSearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SupplierSearchButton.Click
        ' Opens the shared lookup dialog with SupplierCodeBox as its target control; changes to
        ' that box refresh SupplierNameBox through its TextChanged handler.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646052), SupplierCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nenhum, String.Empty)
    End Sub

    Private Sub CustomerSearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CustomerSearchButton.Click
        ' Opens the shared lookup dialog with CustomerCodeBox as its target control; changes to
        ' that box refresh CustomerNameBox through its TextChanged handler.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), CustomerCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nenhum, String.Empty)
    End Sub

    Private Sub ReportQueryForm4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Sets the icon, then updates the main window's entry with this form's title and name
        ' before the controls are initialized.
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276825701), 0)
        AppHost.AppSession.MainWindow.UpdateEntry(Me.Text, Me.Name, False)
        ' The unforced call does its work only if vInicializado is still False.
        Initialize(False)

    End Sub

    Private Sub ReportQueryForm4_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' Updates the main window entry with the same arguments used at load. The form then
        ' disposes itself, so it cannot be shown again after closing.
        AppHost.AppSession.MainWindow.UpdateEntry(Me.Text, Me.Name, False)
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Builds the form's controls and binder. It runs when vForcar is True or the form is not yet
    ''' initialized. A forced call repeats every step, including replacing the GridBinder with a new
    ''' one.
    ''' </summary>
    Public Sub Initialize(Optional ByVal vForcar As Boolean = False)
        If vForcar OrElse Not vInicializado Then

            ' The start date text is assembled from two resource strings around the current month
            ' and year and parsed with CDate, which follows the current culture's date format. The
            ' end date is set to today.
            StartDatePicker.Value = CDate(StringResources.GetCachedString(1276828391) & CStr(Month(Today)) & StringResources.GetCachedString(1276685616) & CStr(Year(Today)))
            EndDatePicker.Value = Today

            ' The list is cleared first so a forced call does not append a second set of six
            ' entries.
            ReportTypeCombo.Items.Clear()
            ReportTypeCombo.Items.Add(StringResources.GetCachedString(1276825726))
            ReportTypeCombo.Items.Add(StringResources.GetCachedString(1275766112))
            ReportTypeCombo.Items.Add(StringResources.GetCachedString(1275765415))
            ReportTypeCombo.Items.Add(StringResources.GetCachedString(1275765391))
            ReportTypeCombo.Items.Add(StringResources.GetCachedString(1275765495))
            ReportTypeCombo.Items.Add(StringResources.GetCachedString(1275765292))
            ' Clear leaves SelectedIndex at -1, so setting it to 0 counts as a change and fires
            ' AtualizaTela, which fills ResultList for the first type.
            ReportTypeCombo.SelectedIndex = 0

            ' Each code box is linked to its own search button and lookup link: the same pairs
            ' whose Click and LinkClicked handlers appear in this class.
            CustomerCodeBox.Configura(CType(1, TiposDados), CustomerSearchButton, CustomerLookupLink, 0, False)
            SupplierCodeBox.Configura(CType(1, TiposDados), SupplierSearchButton, SupplierLookupLink, 0, False)
            ItemCodeBox.Configura(CType(3, TiposDados), ItemSearchButton, ItemLookupLink, 0, False)

            ' The binder is created and bound to PreviewGrid here, before any Consulta routine can
            ' call Fill on it.
            vGridConfigurador = New GridBinder

            vGridConfigurador.Initialize(PreviewGrid, False)

            FormStateHelpers.HookFormClosingSave(Me)

            vInicializado = True

        End If
    End Sub

    ''' <summary>
    ''' Report type 0. Builds criterion text from optional customer, supplier and item filters plus
    ''' the date range from both pickers. The query text and column formats then go to either the
    ''' print preview form or the grid.
    ''' </summary>
    Private Sub Consulta1()
        On Error GoTo L0
        ' A code box whose Val is 0 adds nothing, so a blank, zero or non-numeric code means no
        ' filter: supplier "abc" or "0" is skipped, while "12" adds the supplier prefix followed
        ' by 12. The item code is compared as text with single quotes doubled, so O'Neil becomes
        ' O''Neil.
        Dim SQL As String = If(Val(CustomerCodeBox.Text) <> 0, StringResources.GetCachedString(1275761107) & Val(CustomerCodeBox.Text), String.Empty) & _
                            If(Val(SupplierCodeBox.Text) <> 0, StringResources.GetCachedString(1275731296) & Val(SupplierCodeBox.Text), String.Empty) & _
                            If(Trim(ItemCodeBox.Text) <> String.Empty, StringResources.GetCachedString(1275765366) & Replace(ItemCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), String.Empty) & _
                            StringResources.GetCachedString(1275765340) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
                            StringResources.GetCachedString(1275765634) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True)
        ' The assembled criterion passes through the database object's MontaCriteriosSql before
        ' use. Consulta2 and Consulta6 skip this step and embed their criterion as built.
        SQL = AppSession.GetDatabase().MontaCriteriosSql(SQL, True)

        Dim vAgrupador As String
        Dim vSelecao As String

        ' With True as the second argument, as in Consulta2 and Consulta6; Consulta3 to Consulta5
        ' pass False and add their own leading text.
        vAgrupador = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)

        vSelecao = StringResources.GetCachedString(1275765728) & SQL & StringResources.GetCachedString(1276644595) & vAgrupador

        If vExportando Then

            ' Export branch. The title, query and column format array must match the grid branch
            ' below entry for entry, so that printed and on-screen output agree. Each "@" run is a
            ' fixed-length string, 20 characters here, followed by a shared resource string.
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275765155), _
                                     vSelecao, _
                                     New String() {StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), _
                                                   New String("@"c, 20) & StringResources.GetCachedString(1276641638), _
                                                   StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                                   StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), _
                                                   New String("@"c, 20) & StringResources.GetCachedString(1276641638), _
                                                   StringResources.GetCachedString(1275765218), _
                                                   New String("@"c, 20) & StringResources.GetCachedString(1276641638)}, _
                                     String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else

            ' Grid branch, with the same title, query and format array as the export branch above.
            vGridConfigurador.Fill(StringResources.GetCachedString(1275765155), _
                                   vSelecao, _
                                   New String() {StringResources.GetCachedString(1276829225), StringResources.GetCachedString(1276829242), StringResources.GetCachedString(1276829242), _
                                                 New String("@"c, 20) & StringResources.GetCachedString(1276641638), _
                                                 StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), _
                                                 StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), _
                                                 New String("@"c, 20) & StringResources.GetCachedString(1276641638), _
                                                 StringResources.GetCachedString(1275765218), _
                                                 New String("@"c, 20) & StringResources.GetCachedString(1276641638)}, _
                                   True, True, Nothing)

        End If

        ' Keeps the normal path from falling into the error handler label.
        Exit Sub
' Error handler: sets vFalhaConsulta so MontaRelatorio skips FinishPrintOutput, then reports the
' exception through ExibeErros.
L0:
        vFalhaConsulta = True
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Report type 1. Filters only by supplier and item, with no date range and no customer,
    ''' matching the controls AtualizaTela disables for this type. Consulta6 is the same routine
    ''' with a different query table and title, so the two must be kept in step if their outputs are
    ''' meant to match.
    ''' </summary>
    Private Sub Consulta2()
        On Error GoTo L0
        Dim vTabelaBase As String = StringResources.GetCachedString(1275765239)
        Dim vTabelaConsulta As String = StringResources.GetCachedString(1275768479)
        Dim vAgrupador As String
        Dim vSelecao As String
        ' The item filter uses a different prefix resource from Consulta1 and Consulta3 to
        ' Consulta5. The supplier prefix is shared with Consulta1, Consulta3 and Consulta4.
        Dim vCriterio As String = If(Val(SupplierCodeBox.Text) <> 0, StringResources.GetCachedString(1275731296) & Val(SupplierCodeBox.Text), String.Empty) & _
                                  If(Trim(ItemCodeBox.Text) <> String.Empty, StringResources.GetCachedString(1275768384) & Replace(ItemCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), String.Empty)

        vAgrupador = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)

        ' Each of vTabelaConsulta and vTabelaBase is inserted five times between resource
        ' fragments. Changing a table therefore goes through those two variables, not the
        ' fragments. The raw criterion comes before the joined ResultList names.
        vSelecao = StringResources.GetCachedString(1275768751) & vTabelaConsulta & StringResources.GetCachedString(1275768679) & vTabelaConsulta & _
                   StringResources.GetCachedString(1275768693) & vTabelaBase & StringResources.GetCachedString(1275768679) & vTabelaBase & _
                   StringResources.GetCachedString(1275768641) & vTabelaConsulta & StringResources.GetCachedString(1275768679) & vTabelaConsulta & _
                   StringResources.GetCachedString(1275768665) & vTabelaBase & StringResources.GetCachedString(1275768679) & vTabelaBase & _
                   StringResources.GetCachedString(1275767994) & vTabelaConsulta & StringResources.GetCachedString(1276641573) & vTabelaBase & _
                   StringResources.GetCachedString(1275767927) & vCriterio & StringResources.GetCachedString(1276644595) & vAgrupador

        If vExportando Then

            ' The fourth argument here is a resource string, where Consulta1 and Consulta3 to
            ' Consulta5 pass String.Empty; Consulta6 passes the same value.
            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275768232), _
                                     vSelecao, _
                                     New String() {New String("@"c, 22) & StringResources.GetCachedString(1276641638), _
                                                   New String("@"c, 35) & StringResources.GetCachedString(1276641638), _
                                                   StringResources.GetCachedString(1276844944), _
                                                   StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), _
                                                   StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), _
                                                   StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721)}, _
                                     StringResources.GetCachedString(1275768259), -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else

            vGridConfigurador.Fill(StringResources.GetCachedString(1275768232), _
                                   vSelecao, _
                                   New String() {New String("@"c, 22) & StringResources.GetCachedString(1276641638), _
                                                 New String("@"c, 35) & StringResources.GetCachedString(1276641638), _
                                                 StringResources.GetCachedString(1276844944), _
                                                 StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), _
                                                 StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), _
                                                 StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721)}, _
                                   True, True, Nothing)

        End If

        Exit Sub
L0:
        vFalhaConsulta = True
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Report type 5. Built the same way as Consulta2; only the query table and the report title
    ''' differ.
    ''' </summary>
    Private Sub Consulta6()
        On Error GoTo L0
        Dim vTabelaBase As String = StringResources.GetCachedString(1275765239)
        Dim vTabelaConsulta As String = StringResources.GetCachedString(1275768137)
        Dim vAgrupador As String
        Dim vSelecao As String
        Dim vCriterio As String = If(Val(SupplierCodeBox.Text) <> 0, StringResources.GetCachedString(1275731296) & Val(SupplierCodeBox.Text), String.Empty) & _
                                  If(Trim(ItemCodeBox.Text) <> String.Empty, StringResources.GetCachedString(1275768384) & Replace(ItemCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), String.Empty)

        vAgrupador = FormStateHelpers.JoinCheckedItemNames(ResultList, True, String.Empty)

        vSelecao = StringResources.GetCachedString(1275768751) & vTabelaConsulta & StringResources.GetCachedString(1275768679) & vTabelaConsulta & _
                   StringResources.GetCachedString(1275768693) & vTabelaBase & StringResources.GetCachedString(1275768679) & vTabelaBase & _
                   StringResources.GetCachedString(1275768641) & vTabelaConsulta & StringResources.GetCachedString(1275768679) & vTabelaConsulta & _
                   StringResources.GetCachedString(1275768665) & vTabelaBase & StringResources.GetCachedString(1275768679) & vTabelaBase & _
                   StringResources.GetCachedString(1275767994) & vTabelaConsulta & StringResources.GetCachedString(1276641573) & vTabelaBase & _
                   StringResources.GetCachedString(1275767927) & vCriterio & StringResources.GetCachedString(1276644595) & vAgrupador

        If vExportando Then

            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275767350), _
                                     vSelecao, _
                                     New String() {New String("@"c, 22) & StringResources.GetCachedString(1276641638), _
                                                   New String("@"c, 35) & StringResources.GetCachedString(1276641638), _
                                                   StringResources.GetCachedString(1276844944), _
                                                   StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), _
                                                   StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), _
                                                   StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721)}, _
                                     StringResources.GetCachedString(1275768259), -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else

            vGridConfigurador.Fill(StringResources.GetCachedString(1275767350), _
                                   vSelecao, _
                                   New String() {New String("@"c, 22) & StringResources.GetCachedString(1276641638), _
                                                 New String("@"c, 35) & StringResources.GetCachedString(1276641638), _
                                                 StringResources.GetCachedString(1276844944), _
                                                 StringResources.GetCachedString(1276830526) & ReportHelper.BuildPaddedUnitText(False, True), _
                                                 StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721), _
                                                 StringResources.GetCachedString(1276832721), StringResources.GetCachedString(1276832721)}, _
                                   True, True, Nothing)

        End If

        Exit Sub
L0:
        vFalhaConsulta = True
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    Public Sub OnSupplierLookupClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SupplierLookupLink.LinkClicked
        ' Opens or activates the supplier editor form. When ShowOrActivateForm returns True, the
        ' current supplier code is copied into that form.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm3, False, False, True, True, StringResources.GetCachedString(1276646052), DialogMode.Normal, DialogResult.None) Then
            AppHost.AppSession.RecordEditorForm3.SupplierCodeTextBox.Text = SupplierCodeBox.Text
        End If
    End Sub

    Public Sub OnCustomerLookupClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CustomerLookupLink.LinkClicked
        ' Opens or activates the customer form and, on a True result, copies the current customer
        ' code into its code box.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.Normal, DialogResult.None) Then
            AppHost.AppSession.CustomerForm2.CustomerCodeTextBox.Text = CustomerCodeBox.Text
        End If
    End Sub

    Public Sub OnItemLookupClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ItemLookupLink.LinkClicked
        ' Opens or activates the product form and, on a True result, copies the item code into
        ' that form's PhoneBox.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, DialogResult.None) Then
            AppHost.AppSession.ProductForm.PhoneBox.Text = ItemCodeBox.Text
        End If
    End Sub

    Private Sub CustomerCodeBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomerCodeBox.TextChanged
        ' Looks up the customer name on every text change, so each keystroke costs one database
        ' read. Val turns blank or non-numeric text into 0, and the lookup still runs with that 0.
        CustomerNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(CustomerCodeBox.Text), False)
    End Sub

    Private Sub SupplierCodeBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupplierCodeBox.TextChanged
        ' Same lookup for the supplier; non-numeric text is also read as code 0.
        SupplierNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276759792), StringResources.GetCachedString(1276644309) & Val(SupplierCodeBox.Text), False)
    End Sub

    ''' <summary>
    ''' Report type 2. The criterion adds supplier, item and a date range whose prefixes differ from
    ''' Consulta1's, then goes through MontaCriteriosSql. The query has three segments, each
    ''' embedding the same criterion, joined by one shared connector resource, with the tail
    ''' appended last.
    ''' </summary>
    Private Sub Consulta3()
        On Error GoTo L0
        Dim SQL As String
        Dim vCriterio As String = If(Val(SupplierCodeBox.Text) <> 0, StringResources.GetCachedString(1275731296) & Val(SupplierCodeBox.Text), String.Empty) & _
                                  If(Trim(ItemCodeBox.Text) <> String.Empty, StringResources.GetCachedString(1275765366) & Replace(ItemCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), String.Empty) & _
                                  StringResources.GetCachedString(1275767373) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
                                  StringResources.GetCachedString(1275767719) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True)
        vCriterio = AppSession.GetDatabase().MontaCriteriosSql(vCriterio, True)

        Dim vAgrupador As String
        vAgrupador = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)
        ' A fixed leading resource is always prepended; the separator is added only when names
        ' were joined. With no checked names the tail is just the leading string; with names X it
        ' is leading + separator + X.
        vAgrupador = StringResources.GetCachedString(1275767737) & If(vAgrupador <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & vAgrupador

        ' Every segment embeds vCriterio, so a filter change here applies to all three segments
        ' alike.
        SQL = StringResources.GetCachedString(1275767705) & vCriterio & StringResources.GetCachedString(1275766803)
        SQL &= StringResources.GetCachedString(1276776033)
        SQL = SQL & StringResources.GetCachedString(1275767233) & vCriterio
        SQL &= StringResources.GetCachedString(1276776033)
        SQL = SQL & StringResources.GetCachedString(1275770563) & vCriterio & StringResources.GetCachedString(1275770634)
        SQL &= vAgrupador

        If vExportando Then

            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275770731), _
                                     SQL, _
                                     New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
                                                   StringResources.GetCachedString(1276834912), _
                                                   New String("@"c, 37) & StringResources.GetCachedString(1276641638), _
                                                   StringResources.GetCachedString(1276844944), _
                                                   StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), _
                                                   StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), _
                                                   StringResources.GetCachedString(1276856608) & ReportHelper.BuildDelimiterText(True)}, _
                                     String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else

            vGridConfigurador.Fill(StringResources.GetCachedString(1275770731), _
                                   SQL, _
                                   New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
                                                 StringResources.GetCachedString(1276834912), _
                                                 New String("@"c, 37) & StringResources.GetCachedString(1276641638), _
                                                 StringResources.GetCachedString(1276844944), _
                                                 StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), _
                                                 StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), _
                                                 StringResources.GetCachedString(1276856608) & ReportHelper.BuildDelimiterText(True)}, _
                                   True, True, Nothing)

        End If

        Exit Sub
L0:
        vFalhaConsulta = True
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    Private Sub ItemCodeBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemCodeBox.TextChanged
        ' Reads the item name with the code wrapped between two resource strings and quotes
        ' doubled, the same escaping the queries use.
        ItemNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(ItemCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)
    End Sub

    ''' <summary>
    ''' Report type 3. Same shape as Consulta3: three segments sharing vCriterio and the connector,
    ''' and the same date prefixes. The segment resources, the tail's leading string and the format
    ''' array differ.
    ''' </summary>
    Private Sub Consulta4()
        On Error GoTo L0
        Dim SQL As String
        Dim vCriterio As String = If(Val(SupplierCodeBox.Text) <> 0, StringResources.GetCachedString(1275731296) & Val(SupplierCodeBox.Text), String.Empty) & _
                                  If(Trim(ItemCodeBox.Text) <> String.Empty, StringResources.GetCachedString(1275765366) & Replace(ItemCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), String.Empty) & _
                                  StringResources.GetCachedString(1275767373) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
                                  StringResources.GetCachedString(1275767719) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True)
        vCriterio = AppSession.GetDatabase().MontaCriteriosSql(vCriterio, True)

        Dim vAgrupador As String
        vAgrupador = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)
        vAgrupador = StringResources.GetCachedString(1275770713) & If(vAgrupador <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & vAgrupador

        SQL = StringResources.GetCachedString(1275769990) & vCriterio & StringResources.GetCachedString(1275770129)
        SQL &= StringResources.GetCachedString(1276776033)
        SQL = SQL & StringResources.GetCachedString(1275769536) & vCriterio & StringResources.GetCachedString(1275769804)
        SQL &= StringResources.GetCachedString(1276776033)
        SQL = SQL & StringResources.GetCachedString(1275769725) & vCriterio & StringResources.GetCachedString(1275769236)
        SQL &= vAgrupador

        If vExportando Then

            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275769123), _
                                     SQL, _
                                     New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
                                                   StringResources.GetCachedString(1276479501), _
                                                   New String("@"c, 50) & StringResources.GetCachedString(1276641638), _
                                                   StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), _
                                                   StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), _
                                                   StringResources.GetCachedString(1276856608) & ReportHelper.BuildDelimiterText(True)}, _
                                     String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else

            vGridConfigurador.Fill(StringResources.GetCachedString(1275769123), _
                                   SQL, _
                                   New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
                                                 StringResources.GetCachedString(1276479501), _
                                                 New String("@"c, 50) & StringResources.GetCachedString(1276641638), _
                                                 StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), _
                                                 StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), _
                                                 StringResources.GetCachedString(1276856608) & ReportHelper.BuildDelimiterText(True)}, _
                                   True, True, Nothing)

        End If

        Exit Sub
L0:
        vFalhaConsulta = True
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Report type 4. The supplier filter uses its own prefix, and the date prefixes match
    ''' Consulta1. The query has four segments joined by the shared connector, and the last two end
    ''' with the same closing resource.
    ''' </summary>
    Private Sub Consulta5()
        On Error GoTo L0
        Dim SQL As String
        Dim vCriterio As String = If(Val(SupplierCodeBox.Text) <> 0, StringResources.GetCachedString(1275769193) & Val(SupplierCodeBox.Text), String.Empty) & _
                                  If(Trim(ItemCodeBox.Text) <> String.Empty, StringResources.GetCachedString(1275765366) & Replace(ItemCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), String.Empty) & _
                                  StringResources.GetCachedString(1275765340) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
                                  StringResources.GetCachedString(1275765634) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True)
        vCriterio = AppSession.GetDatabase().MontaCriteriosSql(vCriterio, True)

        Dim vAgrupador As String
        vAgrupador = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)
        ' Same tail rule as Consulta3: the separator appears only when some names were joined.
        vAgrupador = StringResources.GetCachedString(1276562066) & If(vAgrupador <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & vAgrupador

        SQL = StringResources.GetCachedString(1275769161) & vCriterio & StringResources.GetCachedString(1275772795)
        SQL &= StringResources.GetCachedString(1276776033)
        SQL = SQL & StringResources.GetCachedString(1275771956) & vCriterio
        SQL &= StringResources.GetCachedString(1276776033)
        SQL = SQL & StringResources.GetCachedString(1275772166) & vCriterio & StringResources.GetCachedString(1275771839)
        SQL &= StringResources.GetCachedString(1276776033)
        SQL = SQL & StringResources.GetCachedString(1275771894) & vCriterio & StringResources.GetCachedString(1275771839)
        SQL &= vAgrupador

        If vExportando Then

            AppHost.AppSession.PrintPreviewForm.ConfigureSource(StringResources.GetCachedString(1275771278), _
                                     SQL, _
                                     New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
                                                   StringResources.GetCachedString(1276834912), _
                                                   New String("@"c, 50) & StringResources.GetCachedString(1276641638), _
                                                   StringResources.GetCachedString(1276844944), _
                                                   StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), _
                                                   StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), _
                                                   StringResources.GetCachedString(1276211685), _
                                                   StringResources.GetCachedString(1276834912)}, _
                                     String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else

            vGridConfigurador.Fill(StringResources.GetCachedString(1275771278), _
                                   SQL, _
                                   New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276644140), _
                                                 StringResources.GetCachedString(1276834912), _
                                                 New String("@"c, 50) & StringResources.GetCachedString(1276641638), _
                                                 StringResources.GetCachedString(1276844944), _
                                                 StringResources.GetCachedString(1276843871) & ReportHelper.BuildPaddedUnitText(False, True), _
                                                 StringResources.GetCachedString(1276843871) & ReportHelper.BuildDelimiterText(True), _
                                                 StringResources.GetCachedString(1276211685), _
                                                 StringResources.GetCachedString(1276834912)}, _
                                   True, True, Nothing)

        End If

        Exit Sub
L0:
        vFalhaConsulta = True
        NORRARA.Geral.ExibeErros(Err.GetException, String.Empty)

    End Sub

    ''' <summary>
    ''' Double-click handler. When vLinha is below 0, it opens RecordEditForm6 without preloading
    ''' anything. For a data row, only report type 0 copies a value into the form's ItemCodeTextBox.
    ''' That value is column 0 of the grid's current Row, read from PreviewGrid.Row rather than
    ''' vLinha. Other types just open the form.
    ''' </summary>
    Private Sub ConsultarPorFases(ByVal vLinha As Integer, ByVal vColuna As Integer) Handles PreviewGrid.DblClick

        ' Errors are ignored for the whole handler, so a failed open or cell read shows no
        ' message. On Error GoTo 0 at the end turns this off.
        On Error Resume Next

        If vLinha < 0 Then

            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm6, False, False, True, True, StringResources.GetCachedString(1276646071), DialogMode.Normal, DialogResult.None)

        Else

            Select Case Val(ReportTypeCombo.Text)
                Case 0
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm6, False, False, True, True, StringResources.GetCachedString(1276646071), DialogMode.Normal, DialogResult.None) Then
                        AppHost.AppSession.RecordEditForm6.ItemCodeTextBox.Text = PreviewGrid.TextMatrix(PreviewGrid.Row, 0)
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm6, False, False, True, True, StringResources.GetCachedString(1276646071), DialogMode.Normal, DialogResult.None)
            End Select

        End If

        On Error GoTo 0

    End Sub
#End Region

End Class
