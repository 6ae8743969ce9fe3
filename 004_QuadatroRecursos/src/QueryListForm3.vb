' Lets the user filter quotes ("Orçamento") or sales orders ("Pedido Venda") by description,
' product, supplier, client, print status and date range. The matches go either to a grid or to a
' print preview. The Query and Preview buttons both call RunReport, which picks LoadQuotes or
' LoadOrders by the report combo's index. Each loader turns the filter controls into a criteria
' string and hands the finished query to the print-preview form or to the GridBinder. RunReport
' sets isPrint, queryFailed and printMode, and the loaders and the closing steps read them.
' Initialize, called from Form_Load, must run first because it creates the binder.
Imports NORRARA.Geral
Imports NORRARA.Visual
Imports QUAVOTRA
Imports QUAVOTRA.modDados

Partial Public Class QueryListForm3

    ''' <summary>
    ''' Output mode chosen in the print dialog. It is set only when previewing, and
    ''' FinishPrintOutput gets it after a successful load.
    ''' </summary>
    Private printMode As ModosImpressao
    ''' <summary>
    ''' Set by RunReport before loading. It tells the loaders whether to configure the print preview
    ''' or fill the on-screen grid.
    ''' </summary>
    Private isPrint As Boolean
    ''' <summary>
    ''' Reset to False at the start of each RunReport and set to True by a loader's error handler. A
    ''' True value suppresses the success style and the print output.
    ''' </summary>
    Private queryFailed As Boolean
    ''' <summary>
    ''' Created once in Initialize. LoadQuotes and LoadOrders use it on the screen path, so it must
    ''' exist before any query runs.
    ''' </summary>
    Private binder As GridBinder
    ''' <summary>
    ''' RunReport applies the success style only while this equals SituacaoConsultas.Inicio.
    ''' </summary>
    Public vConsultaOk As SituacaoConsultas 'Indica o status das consultas

    ''' <summary>
    ''' Rebuilds the checklist of result columns whenever the report type changes, and resets the
    ''' form's status style to the initial state.
    ''' </summary>
    Private Sub ReportTypeCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportTypeCombo.SelectedIndexChanged
        ResultList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.Inicio)
        ' Val reads the leading number of the item text. Both items added by Initialize begin with
        ' a letter, so Val gives 0 and the Case 0, 1 branch fills the list.
        Select Case CDbl(Val(ReportTypeCombo.Text))
            Case 0, 1
                ResultList.Items.Add(StringResources.GetCachedString(1276537402), StringResources.GetCachedString(1276651479), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276271132), StringResources.GetCachedString(1276819533), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276824269), StringResources.GetCachedString(1276825645), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1276823117), String.Empty)
                ResultList.Items.Add(StringResources.GetCachedString(1276537384), StringResources.GetCachedString(1276870083), String.Empty)
        End Select
        ' Every column starts checked. The checked names later become the field list that
        ' JoinCheckedItemNames builds in each loader.
        ResultList.CheckAll(True)
    End Sub
    Private Sub QueryButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QueryButton.Click
        RunReport(False)
    End Sub
    Private Sub PreviewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviewButton.Click
        RunReport(True)
    End Sub
    ''' <summary>
    ''' Runs the selected report either to the grid (print False) or to print preview (print True).
    ''' The form stays disabled while the report runs.
    ''' </summary>
    Private Sub RunReport(ByVal print As Boolean)
        isPrint = print
        queryFailed = False
        Me.Enabled = False
        Select Case ReportTypeCombo.SelectedIndex
            Case 0
                If print Then
                    ' The print-mode dialog comes before any query. If it is cancelled, the form
                    ' is enabled again and the method returns at once, so nothing is loaded or
                    ' printed.
                    printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If printMode = ModosImpressao.Cancelado Then
                        Me.Enabled = True : Exit Sub
                    End If
                End If
                LoadQuotes()
            Case 1
                If print Then
                    printMode = ReportHelper.SelectPrintMode(True, True, Nothing, String.Empty, False, False)
                    If printMode = ModosImpressao.Cancelado Then
                        Me.Enabled = True : Exit Sub
                    End If
                End If
                LoadOrders()
        End Select
        ' The form is enabled again even if the loader failed, because the error handlers only
        ' flag the failure and do not exit RunReport itself.
        Me.Enabled = True
        ' The success style applies only to a screen query that did not fail while the status is
        ' still at Inicio. Previews leave the style unchanged.
        If print = False And Not queryFailed And vConsultaOk = SituacaoConsultas.Inicio Then
            FormStateHelpers.ApplyQueryStatusStyle(Me, SituacaoConsultas.ConsultaOK)
        End If
        If print And Not queryFailed Then
            ' Finishes output in the mode picked earlier. It is skipped when the loader flagged an
            ' error, so a failed query produces no printout.
            ReportHelper.FinishPrintOutput(printMode, True, False, False, String.Empty, False)
        End If
        Me.BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub
    ''' <summary>
    ''' Opens the lookup dialog for this source, and the chosen code is written into ProductCodeBox.
    ''' Its TextChanged handler then fills in the product name.
    ''' </summary>
    Private Sub ProductSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProductSearchButton.Click
        FormStateHelpers.ShowLookupDialog("F_CFOP", ProductCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    Private Sub SupplierSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SupplierSearchButton.Click
        FormStateHelpers.ShowLookupDialog("F_PGTO", SupplierCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    ''' <summary>
    ''' Registers the window with the main window's list, then runs first-time setup without forcing
    ''' a reload.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon("", 0)
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        Initialize(False)
    End Sub
    ''' <summary>
    ''' Refreshes the main window's window list on close and disposes the form, so a later open
    ''' needs a new instance.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' The Static flag lasts for the life of this instance, so the controls are set up only once
    ''' unless reload is True. Passing True clears and refills both combos, resets the dates and
    ''' creates a new binder.
    ''' </summary>
    Public Sub Initialize(Optional ByVal reload As Boolean = False)
        Static initialized As Boolean
        If reload OrElse initialized = False Then
            ReportTypeCombo.Items.Clear()
            ReportTypeCombo.Items.Add("Orçamento (s)")
            ReportTypeCombo.Items.Add("Pedido Venda (s)")
            ReportTypeCombo.SelectedIndex = 0
            StatusCombo.Items.Clear()
            StatusCombo.Items.Add(StringResources.GetCachedString(1276644933))
            StatusCombo.Items.Add("Impresso")
            StatusCombo.Items.Add("Não Impresso")
            StatusCombo.SelectedIndex = 0
            ' The start date defaults to a very early literal and the end date to today, so an
            ' unchanged range covers every record up to the current day.
            StartDatePicker.Value = #1/1/1753#
            EndDatePicker.Value = Today
            ' Each code box is bound to its search button and link label and is limited to integer
            ' input, which is what the Val checks in the loaders expect.
            ProductCodeBox.Configura(TiposDados.Inteiro, ProductSearchButton, ProductLink, 0, False)
            ClientCodeBox.Configura(TiposDados.Inteiro, ClientSearchButton, ClientLink, 0, False)
            SupplierCodeBox.Configura(TiposDados.Inteiro, SupplierSearchButton, SupplierLink, 0, False)
            binder = New GridBinder
            binder.Initialize(DetailGrid, False)
            ' Hooks the form's closing event for saving. It is done inside the guard so it is not
            ' hooked twice.
            FormStateHelpers.HookFormClosingSave(Me)
            initialized = True
        End If
    End Sub
    ''' <summary>
    ''' Builds the quote query from the filters and sends it to the preview or the grid. Any runtime
    ''' error jumps to the handler below.
    ''' </summary>
    Private Sub LoadQuotes()
        ' On Error GoTo Err_btnVisualizar_Click_Click
        On Error GoTo Err_btnVisualizar_Click_Click
        ' Each filter adds a fragment only when it is set. Quotes in free text are doubled, and
        ' CarLike wraps the text as a wildcard match. For example, product code "12" gives Val 12
        ' and appends the code fragment with 12. An empty code gives 0, so the product-name LIKE
        ' clause is used instead. A status of "Impresso" appends its fragment followed by 1, "Não
        ' Impresso" uses a different fragment, and the first status item adds nothing.
        Dim Sql As String = _
        If(DescriptionBox.Text <> "", _
               StringResources.GetCachedString(1276553421) & AppSession.GetDatabase().CarLike & DescriptionBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
        If(Val(ProductCodeBox.Text) <> 0, _
               StringResources.GetCachedString(1276553320) & Val(ProductCodeBox.Text), StringResources.GetCachedString(1276553273) & AppSession.GetDatabase().CarLike & ProductNameBox.Text.Replace("'", "''") & _
                                                          AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
        If(Val(SupplierCodeBox.Text) <> 0, _
               StringResources.GetCachedString(1276553293) & Val(SupplierCodeBox.Text), String.Empty) & _
        If(Val(ClientCodeBox.Text) <> 0, _
               StringResources.GetCachedString(1276553651) & Val(ClientCodeBox.Text), String.Empty) & _
        If(StatusCombo.Text = StringResources.GetCachedString(1276644933), String.Empty, _
              If(StatusCombo.Text = "Não Impresso", StringResources.GetCachedString(1276553721), StringResources.GetCachedString(1276553620) & 1)) & _
        StringResources.GetCachedString(1276553504) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
        StringResources.GetCachedString(1276553477) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True)
        ' MontaCriteriosSql turns the joined fragments into the final criteria clause, which is
        ' then used twice below.
        Sql = AppSession.GetDatabase().MontaCriteriosSql(Sql, True)
        Dim Faturas As String = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)
        ' The separator goes between the fixed prefix and the checked names only when at least one
        ' column is checked. With none checked, only the prefix remains.
        Faturas = StringResources.GetCachedString(1276551532) & If(Faturas <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & _
        Faturas
        ' The statement puts the same criteria into two query parts and then appends the column
        ' list. The WHERE logic stays in one place, so both parts always filter alike.
        Dim aNumTrans As String = StringResources.GetCachedString(1276553582) & Sql
        aNumTrans &= StringResources.GetCachedString(1276776033)
        aNumTrans = aNumTrans & StringResources.GetCachedString(1276557226) & Sql
        aNumTrans = aNumTrans & StringResources.GetCachedString(1276644595) & Faturas
        If isPrint Then
            ' The preview and the grid receive the same source name, query and column spec array,
            ' so the printed columns match what the screen shows.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276557110), aNumTrans, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829225), New String("@"c, 35) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), New String("@"c, 23) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), New String("@"c, 20) & StringResources.GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            binder.Fill(StringResources.GetCachedString(1276557110), aNumTrans, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829225), New String("@"c, 35) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), New String("@"c, 23) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), New String("@"c, 20) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        End If
        Exit Sub
' Errors are shown and flagged, so RunReport enables the form again but skips the status and output.
Err_btnVisualizar_Click_Click:
        ' The flag set here is what makes RunReport skip the success style and the print output.
        queryFailed = True
        ExibeErros(Err.GetException(), String.Empty)
    End Sub
    Public Sub ProductLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ProductLink.LinkClicked
        ' The product code is copied into the editor's key box only when ShowOrActivateForm
        ' reports True. Otherwise the editor is left as it was.
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, "F_CFOP", DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.RecordEditorForm5.RecordKeyBox.Text = ProductCodeBox.Text
        End If
    End Sub
    Public Sub SupplierLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SupplierLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vlf, False, False, True, True, "F_PGTO", DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.vlf.__n91f120149c3d12f99ac1af91.Text = SupplierCodeBox.Text
        End If
    End Sub
    Private Sub ProductCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProductCodeBox.TextChanged
        ' The name is looked up again on every text change. Non-numeric text gives Val 0, so the
        ' lookup runs with code 0.
        ProductNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(ProductCodeBox.Text), False)
    End Sub
    Private Sub SupplierCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SupplierCodeBox.TextChanged
        SupplierNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276644309) & Val(SupplierCodeBox.Text), False)
    End Sub
    Private Sub ClientSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClientSearchButton.Click
        FormStateHelpers.ShowLookupDialog("f_ptable", ClientCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    ''' <summary>
    ''' Opens or activates the lookup form and, when that succeeds, puts the current client code
    ''' into its code box.
    ''' </summary>
    Public Sub ClientLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ClientLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.GetCategoryLookupForm, False, False, True, True, "f_ptable", DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.GetCategoryLookupForm.CodeTextBox.Text = ClientCodeBox.Text
        End If
    End Sub
    Private Sub ClientCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClientCodeBox.TextChanged
        ClientNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) & Val(ClientCodeBox.Text), False)
    End Sub
    ''' <summary>
    ''' Double-clicking a data row opens the record form and passes it column 0 of the current row.
    ''' A negative row index opens the form without a key.
    ''' </summary>
    Private Sub DetailGrid_DblClick(ByVal row As Integer, ByVal col As Integer) Handles DetailGrid.DblClick
        ' Any failure while opening the form or reading the grid is ignored. On Error GoTo 0 at
        ' the end restores normal error handling.
        On Error Resume Next
        If row < 0 Then
            FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vnb, False, False, True, True, StringResources.GetCachedString(1276643653), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
        Else
            ' As in the report-type handler, Val of the combo text is 0 for both report items, so
            ' the key is passed in the Case 0, 1 branch.
            Select Case CDbl(Val(ReportTypeCombo.Text))
                Case 0, 1
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vnb, False, False, True, True, StringResources.GetCachedString(1276643653), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                        AppHost.AppSession.vnb.__nbc76e1893d79bb92b69b0e09.Text = DetailGrid.TextMatrix(DetailGrid.Row, 0)
                    End If
                Case Else
                    FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vnb, False, False, True, True, StringResources.GetCachedString(1276643653), DialogMode.Normal, System.Windows.Forms.DialogResult.None)
            End Select
        End If
        On Error GoTo 0
    End Sub
    ''' <summary>
    ''' Builds the same filter criteria as LoadQuotes but with different query fragments and source.
    ''' The column spec here has one more column than the quote report.
    ''' </summary>
    Private Sub LoadOrders()
        On Error GoTo Err_btnVisualizar_Click_Click
        Dim Sql As String = _
        If(DescriptionBox.Text <> "", _
               StringResources.GetCachedString(1276553421) & AppSession.GetDatabase().CarLike & DescriptionBox.Text.Replace("'", "''") & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), String.Empty) & _
        If(Val(ProductCodeBox.Text) <> 0, _
               StringResources.GetCachedString(1276553320) & Val(ProductCodeBox.Text), StringResources.GetCachedString(1276553273) & AppSession.GetDatabase().CarLike & ProductNameBox.Text.Replace("'", "''") & _
                                                          AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316)) & _
        If(Val(SupplierCodeBox.Text) <> 0, _
               StringResources.GetCachedString(1276553293) & Val(SupplierCodeBox.Text), String.Empty) & _
        If(Val(ClientCodeBox.Text) <> 0, _
               StringResources.GetCachedString(1276553651) & Val(ClientCodeBox.Text), String.Empty) & _
        If(StatusCombo.Text = StringResources.GetCachedString(1276644933), String.Empty, _
              If(StatusCombo.Text = "Não Impresso", StringResources.GetCachedString(1276553721), StringResources.GetCachedString(1276553620) & 1)) & _
        StringResources.GetCachedString(1276553504) & AppSession.GetDatabase().CDataDB(CStr(StartDatePicker.Value), True) & _
        StringResources.GetCachedString(1276553477) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True)
        Sql = AppSession.GetDatabase().MontaCriteriosSql(Sql, True)
        Dim Faturas As String = FormStateHelpers.JoinCheckedItemNames(ResultList, False, String.Empty)
        Faturas = StringResources.GetCachedString(1276551532) & If(Faturas <> String.Empty, StringResources.GetCachedString(1276644857), String.Empty) & _
        Faturas
        Dim aNumTrans As String = StringResources.GetCachedString(1276557161) & Sql
        aNumTrans &= StringResources.GetCachedString(1276776033)
        aNumTrans = aNumTrans & StringResources.GetCachedString(1276556725) & Sql
        aNumTrans = aNumTrans & StringResources.GetCachedString(1276644595) & Faturas
        If isPrint Then
            ' The order column spec ends with two '@' runs, of 13 and 15, where the quote spec has
            ' a single run of 20. The grid call below uses the same array, so the screen and print
            ' columns stay in step.
            AppHost.AppSession.PrintPreviewForm().ConfigureSource(StringResources.GetCachedString(1276556549), aNumTrans, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829225), New String("@"c, 35) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), New String("@"c, 23) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638)}, String.Empty, -1, False, False, True, 0, -1, Nothing, String.Empty, String.Empty)
        Else
            binder.Fill(StringResources.GetCachedString(1276556549), aNumTrans, New String() {StringResources.GetCachedString(1276644140), StringResources.GetCachedString(1276829225), New String("@"c, 35) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276829242), New String("@"c, 23) & StringResources.GetCachedString(1276641638), StringResources.GetCachedString(1276848256), StringResources.GetCachedString(1276830526) & ReportHelper.BuildDelimiterText(True), New String("@"c, 13) & StringResources.GetCachedString(1276641638), New String("@"c, 15) & StringResources.GetCachedString(1276641638)}, True, True, Nothing)
        End If
        Exit Sub
' Same handling as in LoadQuotes: the error is shown, queryFailed is set, and RunReport then
' re-enables the form.
Err_btnVisualizar_Click_Click:
        queryFailed = True
        ExibeErros(Err.GetException(), String.Empty)
    End Sub

End Class
