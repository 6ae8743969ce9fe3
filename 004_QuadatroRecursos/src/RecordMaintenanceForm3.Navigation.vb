' Drives a record-maintenance form keyed by the number typed in BranchBox: it wires buttons and
' link labels to database calls and companion forms, and loads or resets the record behind that
' number. OnFormLoad calls Initialize once, which configures the input boxes and ResultGrid and
' then calls NewRecord to put a fresh code in BranchBox. The BranchBox timer event runs
' LoadRecord, which fills the fields from the matching row or resets them to defaults, then loads
' and post-processes the grid. LoadRecord keeps _isDirty True while it runs, so OnSearchChanged,
' fired when ResponsibleBox is set, leaves grid column 12 to LoadRecord's own row loop.
Imports NORRARA.Dados
Imports NORRARA.Visual

Partial Public NotInheritable Class RecordMaintenanceForm3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set True only at the very end of Initialize, so setup runs again on the next call if an
    ''' earlier call threw before finishing.
    ''' </summary>
    Private _initialized As Boolean

#Region "Eventos Diversos"

    ''' <summary>
    ''' The four toolbar handlers differ only in the TiposMov value they pass: FirstButton gives
    ''' Entrada, PreviousButton Saida, NextButton Transferencia and LastButton Devolucao.
    ''' </summary>
    Private Sub OnMovementType0Click(sender As Object, e As EventArgs) Handles FirstButton.Click
        RegisterMovement(TiposMov.Entrada)
    End Sub

    Private Sub OnMovementType1Click(sender As Object, e As EventArgs) Handles PreviousButton.Click
        RegisterMovement(TiposMov.Saida)
    End Sub

    Private Sub OnMovementType2Click(sender As Object, e As EventArgs) Handles NextButton.Click
        RegisterMovement(TiposMov.Transferencia)
    End Sub

    Private Sub OnMovementType3Click(sender As Object, e As EventArgs) Handles LastButton.Click
        RegisterMovement(TiposMov.Devolucao)
    End Sub

    ''' <summary>
    ''' Passes the database's TBMovimenta the BranchBox control, the chosen movement type and a
    ''' criterion built from the box's number.
    ''' </summary>
    Private Sub RegisterMovement(movementType As TiposMov)
        With AppSession.GetDatabase()
            ' Val keeps only the leading numeric part of the box text, so " 42x" yields 42 and
            ' empty or non-numeric text yields 0.
            .TBMovimenta(StringResources.GetCachedString(1276937882), StringResources.GetCachedString(1276823411) & Val(BranchBox.Text), StringResources.GetCachedString(1276647699), BranchBox, movementType, String.Empty, False, String.Empty)
        End With
    End Sub

    ''' <summary>
    ''' Public and shaped like an event handler so Initialize can call it directly with Nothing for
    ''' both arguments; neither argument is read.
    ''' </summary>
    Public Sub NewRecord(sender As Object, e As EventArgs) Handles NewButton.Click
        Dim codeBox As NORRARA.Visual.TextBox = BranchBox
        With AppSession.GetDatabase()
            ' TBNovoCodigo supplies the next code, and writing it into BranchBox is what later
            ' lets the BranchBox timer event reload the form for that code.
            codeBox.Text = .TBNovoCodigo(StringResources.GetCachedString(1276937882), StringResources.GetCachedString(1276647699), String.Empty, False, True, False, String.Empty, String.Empty)
        End With
        ' Focus returns to the code box before the info flag is switched to Novo, so the user can
        ' type over the proposed code at once.
        Forms.Foco(BranchBox, True, True)
        GetInfoFlag.Signal(InfoFlag.Flags.Novo)
    End Sub

    ''' <summary>
    ''' Each lookup button opens the shared lookup dialog for a different table and writes the
    ''' choice into one box; this one targets QuantityBox, not a product box.
    ''' </summary>
    Private Sub OnRecordLookupClick(sender As Object, e As EventArgs) Handles ProductLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), QuantityBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub OnItemLookupClick(sender As Object, e As EventArgs) Handles ResponsibleLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), ResponsibleBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub OnOwnerLookupClick(sender As Object, e As EventArgs) Handles BranchLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646625), BranchBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Order matters: icons and the window-list entry come first, then Initialize(False), which
    ''' does nothing after the first successful run, then the feature check that shows or hides the
    ''' quick-search controls.
    ''' </summary>
    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        OpenFileButton.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1277127616), 0)
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        Me.Initialize(False)
        If CBool(AccountingRules.IsFeatureEnabled2()) Then
            GetActionLinkLabel.Visible = True
            GetSearchTextBox.Visible = True
            GetQuickSearchButton.Visible = True
            GetRecordNumberBox.Visible = True
        Else
            GetActionLinkLabel.Visible = False
            GetSearchTextBox.Visible = False
            GetSearchTextBox.Text = String.Empty
            GetQuickSearchButton.Visible = False
            GetRecordNumberBox.Visible = False
        End If
    End Sub

    Private Sub OnCodeLookupClick(sender As Object, e As EventArgs) Handles QuickSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646155), GetSearchTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Runs on every text change, so each keystroke costs one TBLerCampoTabela read; the criterion
    ''' uses Val of the text, so partial input like "12a" is read as 12.
    ''' </summary>
    Private Sub LoadFieldFromTable(sender As Object, e As EventArgs) Handles SearchTextBox.TextChanged
        GetRecordNumberBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276644309) & Val(GetSearchTextBox.Text), False)
    End Sub

    ''' <summary>
    ''' ShowOrActivateForm must report success before the code is copied; if it returns False,
    ''' RecordEditForm7's CodeBox is not touched.
    ''' </summary>
    Public Sub OnFirstLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ActionLinkLabel.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm7, False, False, True, True, StringResources.GetCachedString(1276646155), DialogMode.Normal, DialogResult.None) Then
            My.Forms.RecordEditForm7.CodeBox.Text = GetSearchTextBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Removes the form from the main window list with the same arguments used on load, then
    ''' disposes the form.
    ''' </summary>
    Private Sub OnFormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' One-time setup unless reload is True. Boxes and the grid are configured before NewRecord is
    ''' called, so the new code lands in an already configured BranchBox.
    ''' </summary>
    Public Sub Initialize(Optional reload As Boolean = False)

        If reload OrElse Not _initialized Then
            ' The info flag is started on BranchBox alone; LoadRecord and NewRecord later drive
            ' its state through Signal and Disabled.
            GetInfoFlag.Start(New Control() {BranchBox})
            GetPrintButton.PermiteImprimir(True)
            GetPrintPreviewButton.PermiteImprimir(True)

            ' The selector combo is filled from AccountingRules.GetSourceTables; LoadRecord and
            ' OnSearchChanged later pick entries in it by numeric value.
            Forms.MontaListaColecao(GetSelectorCombo, AccountingRules.GetSourceTables(), False, StringResources.GetCachedString(1276644933))

            ' Context menus are added first, then columns through SetCol; ColVisible(20) is set
            ' only after every SetCol call.
            With ResultGrid
                .AllowMenus = True
                .AddMenu(StringResources.GetCachedString(1277080472), StringResources.GetCachedString(1276646325), String.Empty)
                .AddMenu(StringResources.GetCachedString(1277130368), StringResources.GetCachedString(1276646001), String.Empty)
                .AddMenu(StringResources.GetCachedString(1276120290), StringResources.GetCachedString(1276656476), String.Empty)
                .AddMenu(StringResources.GetCachedString(1276122752), StringResources.GetCachedString(1276673354), String.Empty)

                .SetCol(StringResources.GetCachedString(1276847158), StringResources.GetCachedString(1276834912), TiposDados.Flutuante, False, 0, True, Nothing, False)

                ' The width pattern is a run of '@' characters of a given length (60 here, 40 and
                ' 20 below) followed by the same cached suffix.
                .SetCol(StringResources.GetCachedString(1277130340), New String(Chr(64), 60) & StringResources.GetCachedString(1276641638), TiposDados.Padrao, True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276648922), New String(Chr(64), 40) & StringResources.GetCachedString(1276641638), TiposDados.Padrao, False, 0, False, Nothing, False)

                .SetCol(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276844944), TiposDados.Padrao, True, 0, False, Nothing, False)
                ' Valor1 columns share one cached prefix and differ only in the padding text that
                ' ReportHelper appends.
                .SetCol(StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(False, True), TiposDados.Valor1, False, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1277130315), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedQuantityText(False, True), TiposDados.Valor1, False, 0, False, Nothing, False)

                .SetCol(StringResources.GetCachedString(1276849884), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Valor1, True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1277103812), StringResources.GetCachedString(1277018343) & ReportHelper.BuildRuleText(True), TiposDados.Valor1, False, 0, False, Nothing, False)

                .SetCol(StringResources.GetCachedString(1276821868), New String(Chr(64), 20) & StringResources.GetCachedString(1276641638), TiposDados.Padrao, True, 0, False, Nothing, False)

                .SetCol(StringResources.GetCachedString(1276133158), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(False, True), TiposDados.Valor1, True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276133170), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(False, True), TiposDados.Valor1, True, 0, False, Nothing, False)

                ' StrDup repeats only the first character of the cached string, here 20 times,
                ' unlike the New String runs above.
                .SetCol(StringResources.GetCachedString(1276832220), StrDup(20, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638), TiposDados.Padrao, True, 0, False, Nothing, False)

                .SetCol(StringResources.GetCachedString(1276644508), New String(Chr(64), 20) & StringResources.GetCachedString(1276641638), TiposDados.Padrao, True, 0, False, Nothing, False)

                .SetCol(StringResources.GetCachedString(1277130644), StringResources.GetCachedString(1276680976), TiposDados.Lista, False, 0, True, Nothing, False)

                .SetCol(StringResources.GetCachedString(1276924842), StringResources.GetCachedString(1277035345), TiposDados.Texto, False, 0, True, Nothing, False)
                .SetCol(StringResources.GetCachedString(1277130721), String.Empty, TiposDados.Padrao, True, 0, True, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276133124), String.Empty, TiposDados.Padrao, True, 0, True, Nothing, False)

                ' Column 20 is shown only when the session feature flag is enabled; LoadRecord
                ' still fills it on every row either way.
                .ColVisible(20) = AppSession.Session.FeatureFlags.IsEnabled()

                .AllowInsertRemoveRows = True
            End With
            ' Tab 0 is selected before RestoreSelectedTab is given the control.
            MainTabs.SelectedIndex = 0
            FormStateHelpers.RestoreSelectedTab(MainTabs)
            ' Only BranchBox and ResponsibleBox get a 500 ms timer; the other boxes are configured
            ' with a data type and, where present, a lookup button and link label.
            With BranchBox
                .Configura(TiposDados.Texto, BranchLookupButton, Nothing, 0, False)
                .AtivaTimer(500)
            End With

            ProductBox.Configura(TiposDados.Flutuante, Nothing, Nothing, 0, False)

            With ResponsibleBox
                .Configura(TiposDados.Texto, ResponsibleLookupButton, GetHistoryLinkLabel, 0, False)
                .AtivaTimer(500)
            End With

            QuantityBox.Configura(TiposDados.Texto, ProductLookupButton, GetReportLinkLabel, 0, False)
            ClientBox.Configura(TiposDados.Texto, ClientLookupButton, ChangeLink, 0, False)
            SearchNameBox.Configura(TiposDados.Texto, SearchLookupButton, ReportLink, 0, False)

            ObservationBox.Configura(TiposDados.Valor1, Nothing, Nothing, 0, False)
            RegistrationBox.Configura(TiposDados.Valor1, Nothing, Nothing, 0, False)
            DocumentBox.Configura(TiposDados.Valor1, Nothing, Nothing, 0, False)

            GetSearchTextBox.Configura(TiposDados.Texto, GetQuickSearchButton, GetActionLinkLabel, 0, False)

            ' The first code is generated only after all configuration is done; _initialized is
            ' then set so later Initialize(False) calls skip the block.
            NewRecord(Nothing, Nothing)
            _initialized = True
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the other link handlers: the code in QuantityBox is copied into
    ''' CustomerForm2's CodeBox only when the form opens successfully.
    ''' </summary>
    Public Sub OnSecondLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ReportLinkLabel.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.Normal, DialogResult.None) Then
            My.Forms.CustomerForm2.CodeBox.Text = QuantityBox.Text
        End If
    End Sub

    Public Sub OnThirdLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles HistoryLinkLabel.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, DialogResult.None) Then
            My.Forms.RecordEditorForm5.CodeBox.Text = ResponsibleBox.Text
        End If
    End Sub

    Public Sub OnFourthLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ChangeLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm, False, False, True, True, StringResources.GetCachedString(1276645901), DialogMode.Normal, DialogResult.None) Then
            My.Forms.CustomerForm.CodeBox.Text = ClientBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Each change in QuantityBox, including those made by LoadRecord, refreshes UnitBox with one
    ''' TBLerCampoTabela read keyed by Val of the text.
    ''' </summary>
    Private Sub LoadLabelFromTable(sender As Object, e As EventArgs) Handles QuantityBox.TextChanged
        UnitBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(QuantityBox.Text), False)
    End Sub

#End Region

#Region "Visualização"

    ''' <summary>
    ''' Bound to BranchBox's timer event rather than TextChanged, so a reload is tied to the 500 ms
    ''' timer set in Initialize instead of each keystroke.
    ''' </summary>
    Private Sub RefreshDetails() Handles BranchBox.TextChangedTimer
        LoadRecord()
    End Sub

    ''' <summary>
    ''' Does nothing at all while GetLockButton is checked. Otherwise it disables the form, fills
    ''' the header fields, loads the grid, then restores the form.
    ''' </summary>
    Public Sub LoadRecord()

        Dim record As Recordset = Nothing

        With Me
            If Not GetLockButton.Checked Then
                ' _isDirty stays True until the grid loop is done, which stops OnSearchChanged
                ' from refilling grid column 12 when ResponsibleBox is set below; the info flag is
                ' disabled so these programmatic edits are not signalled.
                .Enabled = False
                ._isDirty = True

                GetInfoFlag.Disabled = True

                ' A count above zero means a row was found; record is filled through the argument,
                ' since it starts as Nothing and is read right after.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276133150) & Val(BranchBox.Text), record, String.Empty, True, String.Empty, False) > 0 Then
                    FileNameBox.Text = CStr(record.Value(StringResources.GetCachedString(1276644303)))
                    EndDatePicker.Value = record.ValueDate(StringResources.GetCachedString(1276822729))
                    ProductBox.Text = CStr(record.Value(StringResources.GetCachedString(1276848371)))
                    StartDatePicker.Value = record.ValueDate(StringResources.GetCachedString(1276133367))
                    QuantityBox.Text = CStr(record.Value(StringResources.GetCachedString(1276682548)))
                    ' ResponsibleBox is set before SearchNameBox, ClientBox and the combo because
                    ' its TextChanged handler overwrites those three; setting them afterwards
                    ' makes the record's own values win.
                    ResponsibleBox.Text = CStr(record.Value(StringResources.GetCachedString(1276685264)))
                    SearchNameBox.Text = CStr(record.Value(StringResources.GetCachedString(1276698553)))
                    ClientBox.Text = CStr(record.Value(StringResources.GetCachedString(1276685597)))

                    With GetSelectorCombo
                        ' LocalizaItemCombo turns the stored number into a combo index; the -1
                        ' argument is passed through as given.
                        .SelectedIndex = Forms.LocalizaItemCombo(GetSelectorCombo, Val(record.Value(StringResources.GetCachedString(1276848566))), True, True, -1)
                    End With

                    GetSearchTextBox.Text = record.ValueStr(StringResources.GetCachedString(1276694838))
                    DocumentBox.Text = ReportHelper.FormatTwoDecimals(CStr(record.Value(StringResources.GetCachedString(1276852153))), String.Empty)
                    RegistrationBox.Text = ReportHelper.FormatTwoDecimals(CStr(record.Value(StringResources.GetCachedString(1276852110))), String.Empty)
                    ObservationBox.Text = ReportHelper.FormatTwoDecimals(CStr(record.Value(StringResources.GetCachedString(1276852194))), String.Empty)
                    AmountBox.Text = ReportHelper.FormatTwoDecimals(CStr(record.Value(StringResources.GetCachedString(1277124150))), String.Empty)
                    CityBox.Text = ReportHelper.FormatTwoDecimals(CStr(record.Value(StringResources.GetCachedString(1276119412))), String.Empty)
                    ZipBox.Text = ReportHelper.FormatTwoDecimals(CStr(record.Value(StringResources.GetCachedString(1276119368))), String.Empty)
                    AddressBox.Text = ReportHelper.FormatTwoDecimals(CStr(record.Value(StringResources.GetCachedString(1276119388))), String.Empty)
                    EmailBox.Text = ReportHelper.FormatTwoDecimals(CStr(record.Value(StringResources.GetCachedString(1277124201))), String.Empty)

                    FinalAmountBox.Text = ReportHelper.FormatTwoDecimals(CStr(record.Value(StringResources.GetCachedString(1276893796))), String.Empty)
                    SearchText.Text = FinalAmountBox.Text 'Campo Hidden

                    ' Setting PriceBox fires HighlightStatus, which colours the box from its text.
                    PriceBox.Text = CStr(record.Value(StringResources.GetCachedString(1276879526)))
                    ' The clear button is offered only when an existing record was loaded; the
                    ' not-found branch hides and disables it.
                    ClearSearchButton.Visible = True
                    ClearSearchButton.Enabled = True
                    GetInfoFlag.Signal(InfoFlag.Flags.Nenhum)
                Else
                    ' No row for this code: every field falls back to a default and the flag
                    ' becomes Incluindo instead of Nenhum.
                    EndDatePicker.Value = Today
                    StartDatePicker.Value = Today
                    FileNameBox.Text = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276133199), False))
                    ProductBox.Text = String.Empty
                    ' QuantityBox takes its default from AppSession.Session.Logger.GetValue under
                    ' the same key used to read it from the record.
                    QuantityBox.Text = AppSession.Session.Logger.GetValue(StringResources.GetCachedString(1276682548))
                    ' As in the found branch, ResponsibleBox is cleared before the fields its
                    ' TextChanged handler rewrites.
                    ResponsibleBox.Text = String.Empty
                    SearchNameBox.Text = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276133199), False))
                    ClientBox.Text = String.Empty
                    GetSelectorCombo.SelectedIndex = 0
                    GetSearchTextBox.Text = CStr(AccountingRules.GetDefaultCode())
                    ' Every amount box gets the same cached default, passed through
                    ' FormatTwoDecimals exactly as loaded values are.
                    DocumentBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
                    RegistrationBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
                    ObservationBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
                    AmountBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
                    CityBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
                    ZipBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
                    AddressBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
                    EmailBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
                    FinalAmountBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
                    SearchText.Text = FinalAmountBox.Text
                    PriceBox.Text = StringResources.GetCachedString(1276122624)
                    ClearSearchButton.Visible = False
                    ClearSearchButton.Enabled = False
                    GetInfoFlag.Signal(InfoFlag.Flags.Incluindo)
                End If

                ' The session database is taken into a local, used by AddSql to fill the grid for
                ' this branch, and written back with SetDatabase afterwards.
                Dim database As BaseDadosX = AppSession.GetDatabase()
                ResultGrid.AddSql(database, StringResources.GetCachedString(1276133212) & Val(BranchBox.Text) & StringResources.GetCachedString(1276132619), False, True, False)
                AppSession.SetDatabase(database)

                ' Both codes are computed once outside the loop. Val then CInt rounds to even, so
                ' "12.5" becomes 12 and "13.5" becomes 14.
                Dim responsibleCode As Integer = CInt(Val(ResponsibleBox.Text))
                Dim branchCode As Integer = CInt(Val(BranchBox.Text))

                ' Redraw is off while each row is rewritten and turned back on after the loop.
                ResultGrid.AutoRedraw = False

                For row As Integer = 0 To ResultGrid.Rows - 1

                    Dim itemCode As String = ResultGrid.TextMatrix(row, 0)

                    ' Column 13 arrives as a number and is replaced by its label: text "3" becomes
                    ' 3, is cast to StatusCode, and StatusCatalog.StatusLabel supplies the shown
                    ' text.
                    ResultGrid.SetValue(row, 13, StatusCatalog.StatusLabel(CType(CShort(Val(ResultGrid.TextMatrix(row, 13))), StatusCode)))
                    ResultGrid.SetValue(row, 12, AccountingRules.ReadTableField(itemCode, responsibleCode))
                    ' Columns 18 and 20 each cost one TBLerCampoTabela query per row, keyed by the
                    ' branch code and the row's item code from column 0.
                    ResultGrid.SetValue(row, 18, Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277130721), StringResources.GetCachedString(1276132731), StringResources.GetCachedString(1276823411) & branchCode & StringResources.GetCachedString(1276857679) & itemCode & StringResources.GetCachedString(1276645316), False)))
                    ResultGrid.SetValue(row, 20, Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276133322), StringResources.GetCachedString(1276132731), StringResources.GetCachedString(1276823411) & branchCode & StringResources.GetCachedString(1276857679) & itemCode & StringResources.GetCachedString(1276645316), False)))
                Next row

                ResultGrid.AutoRedraw = True

                ' The flag is cleared between the two totals calls, so UpdateSummaryTotals still
                ' sees _isDirty as True and RecalculateTotals sees it as False.
                UpdateSummaryTotals()

                ._isDirty = False
                RecalculateTotals()

                ' The first row is selected only when the grid has rows; an empty result leaves
                ' Row unchanged.
                If ResultGrid.Rows > 0 Then ResultGrid.Row = 0

                ' The flag and the form are re-enabled last, after all programmatic field changes
                ' are done.
                GetInfoFlag.Disabled = False

                .Enabled = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Matches are case-insensitive (CompareMethod.Text). The first test wins, so text containing
    ''' both a yellow marker and the red marker turns yellow; no match restores the default control
    ''' colour.
    ''' </summary>
    Private Sub HighlightStatus(sender As Object, e As EventArgs) Handles PriceBox.TextChanged
        If InStr(1, PriceBox.Text, StringResources.GetCachedString(1276122363), CompareMethod.Text) > 0 Or InStr(1, PriceBox.Text, StringResources.GetCachedString(1276122309), CompareMethod.Text) > 0 Then
            PriceBox.BackColor = Color.Yellow
        ElseIf InStr(1, PriceBox.Text, StringResources.GetCachedString(1277108690), CompareMethod.Text) > 0 Then
            PriceBox.BackColor = Color.Red
        Else
            PriceBox.BackColor = SystemColors.Control
        End If
    End Sub

    ''' <summary>
    ''' Looks up the typed responsible code and copies its fields into the form; ClientBox is
    ''' changed only when a row is found.
    ''' </summary>
    Private Sub OnSearchChanged(sender As Object, e As EventArgs) Handles ResponsibleBox.TextChanged
        Dim record As Recordset = Nothing

        With AppSession.GetDatabase()
            If .TBExecutaSql(StringResources.GetCachedString(1276122324) & Val(ResponsibleBox.Text), record, String.Empty, True, String.Empty, False) > 0 Then
                TotalBox.Text = CStr(record.Value(StringResources.GetCachedString(1276645214)))
                ClientBox.Text = CStr(record.Value(StringResources.GetCachedString(1276685597)))
                ' SearchNameBox is replaced only when the stored value is a non-zero number; "0",
                ' empty or non-numeric values keep what the box already holds.
                If Val(record.Value(StringResources.GetCachedString(1276698553))) <> 0 Then
                    SearchNameBox.Text = CStr(record.Value(StringResources.GetCachedString(1276698553)))
                End If
                With GetSelectorCombo
                    .SelectedIndex = Forms.LocalizaItemCombo(GetSelectorCombo, Val(record.Value(StringResources.GetCachedString(1277120983))), True, True, -1)
                End With
            Else
                TotalBox.Text = String.Empty
                SearchNameBox.Text = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276133199), False))
                ' Not found: TotalBox is emptied, SearchNameBox gets the table default and the
                ' combo goes back to its first entry.
                GetSelectorCombo.SelectedIndex = 0
            End If
        End With

        ' Amounts are recalculated on every change, whether or not a row was found.
        RecalculateAmounts(-1)

        ' Grid column 12 is refilled for the new responsible only outside LoadRecord; during a
        ' load the row loop fills that column itself.
        If Not _isDirty Then
            FormStateHelpers.FillGridColumnFromField(ResultGrid, CInt(Val(ResponsibleBox.Text)), 12, 0)
        End If

        ' Drops the local reference to the recordset once the handler has finished with it.
        record = Nothing
    End Sub

#End Region

End Class
