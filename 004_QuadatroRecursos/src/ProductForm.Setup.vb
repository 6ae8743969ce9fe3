' Sets up and drives a record-entry form whose central value is the code held in PhoneBox. On
' first load, Initialize fills the combos, grid columns and menus, and configures each input box
' with a data-type code plus an optional lookup button and link. It then starts a blank record
' with a freshly generated code. The click handlers pass that code to the database to register a
' movement, open lookup dialogs that write the chosen value into a given box, or open related
' forms seeded with current box values. Item-grid menu commands all pass through RunRowCommand,
' and the _isInitialized flag keeps the setup from running more than once unless it is forced.
Partial Public NotInheritable Class ProductForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These four handlers differ only in the integer cast to TiposMov (0 through 3), and each one
    ''' funnels into RegisterMovement, so another movement type needs only another handler with the
    ''' next value.
    ''' </summary>
    Private Sub OnMovementTypeZeroClick(ByVal sender As Object, ByVal e As System.EventArgs)
        RegisterMovement(CType(0, NORRARA.Dados.TiposMov))
    End Sub

    Private Sub OnMovementTypeOneClick(ByVal sender As Object, ByVal e As System.EventArgs)
        RegisterMovement(CType(1, NORRARA.Dados.TiposMov))
    End Sub

    Private Sub OnMovementTypeTwoClick(ByVal sender As Object, ByVal e As System.EventArgs)
        RegisterMovement(CType(2, NORRARA.Dados.TiposMov))
    End Sub

    Private Sub OnMovementTypeThreeClick(ByVal sender As Object, ByVal e As System.EventArgs)
        RegisterMovement(CType(3, NORRARA.Dados.TiposMov))
    End Sub

    ''' <summary>
    ''' Fetches the database from AppSession on every call rather than caching it. It hands
    ''' TBMovimenta both the PhoneBox control itself and filter text built from PhoneBox's contents.
    ''' </summary>
    Private Sub RegisterMovement(ByVal Tipo As NORRARA.Dados.TiposMov)
        Dim Bds As NORRARA.Dados.BaseDadosX

        Bds = AppSession.GetDatabase()

        ' Single quotes in the box text are doubled before the text is spliced between two cached
        ' fragments, so an input of O'Neil is inserted as O''Neil.
        Bds.TBMovimenta(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & PhoneBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), StringResources.GetCachedString(1276644844), PhoneBox, Tipo, StringResources.GetCachedString(1276631244), False, String.Empty)
    End Sub

    ''' <summary>
    ''' Has an event-handler signature so Initialize can call it directly with Nothing arguments.
    ''' Whatever code is in PhoneBox is overwritten by the newly generated one.
    ''' </summary>
    Private Sub CreateNewRecord(ByVal sender As Object, ByVal e As System.EventArgs)
        PhoneBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276688193), String.Empty, False, True, False, String.Empty, String.Empty)

        ' The index found by LocalizaItemCombo is assigned straight to SelectedIndex, so the type
        ' selection is reset along with the code.
        TypeCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(TypeCombo, StringResources.GetCachedString(1276651315), True, True, -1)

        'Defini o foco no codigo
        NORRARA.Visual.Forms.Foco(PhoneBox, True, True)
    End Sub

    ''' <summary>
    ''' Each of the lookup handlers names a target box that receives the chosen value. All of them
    ''' pass slot 0 of AddressSearchForm.FieldSlot and no extra text, except the third, which adds a
    ''' filter.
    ''' </summary>
    Private Sub OnSelectFirstClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646001), GetTextBox17, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)
    End Sub

    Private Sub OnSelectSecondClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645968), AddressBox, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)
    End Sub

    Private Sub OnSelectThirdClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The filter is a cached prefix followed by the numeric value of AddressBox. Val reads
        ' only the leading number, so an AddressBox of "12abc" gives the prefix plus "12", and an
        ' empty box gives the prefix plus "0".
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276902586), GetDescriptionBox2, StringResources.GetCachedString(1276446447) & CStr(Val(AddressBox.Text)), String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)
    End Sub

    Private Sub OnSelectFourthClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646312), GetCodeBox2, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)
    End Sub

    Private Sub OnSelectFifthClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The form stays disabled while this lookup dialog is open and is re-enabled once
        ' ShowLookupDialog returns.
        Me.Enabled = False
        Dim Found As Boolean = FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), PhoneBox, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' The steps run in this order: set the icon, refresh the main window's entry for this form
    ''' using its title and name, then run Initialize, which does nothing if setup has already
    ''' happened.
    ''' </summary>
    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Me.Name, False)
        Initialize(False)
    End Sub

    ''' <summary>
    ''' Repeats the same main-window refresh on close before disposing the form.
    ''' </summary>
    Private Sub OnFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Passing Force = True repeats the whole setup. Because each combo is cleared before it is
    ''' refilled, its items are not duplicated, and CreateNewRecord at the end replaces the current
    ''' code.
    ''' </summary>
    Public Sub Initialize(Optional ByVal Force As Boolean = False)
        If Force OrElse Not _isInitialized Then

            GetStatusFlag.Start(New System.Windows.Forms.Control() {PhoneBox})

            GetPrintButton.PermiteImprimir(True)
            GetPrintPreviewButton.PermiteImprimir(True)

            ' GetSupplierLink is enabled from a feature flag here, and the same link is attached
            ' to GetTextBox48 further down.
            GetSupplierLink.Enabled = AppSession.Session.FeatureFlags.myr()

            ' _isLoaded is True only when the stored value reads numerically as exactly 1. An
            ' empty or missing value reads as 0 and gives False, while "1.0" gives True.
            _isLoaded = (Val(AppSession.Session.FieldValues.GetStoredValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1275607259))) = 1)

            ' Calls the checkbox handler directly, with GetCheckBox58 as the sender, so the
            ' attachment button matches the checkbox state before the user touches it.
            RefreshAttachmentButton(GetCheckBox58, New System.EventArgs())

            GetTextBox54.Enabled = (Not _isLoaded)

            GetLabel2.Visible = AppSession.Session.FeatureFlags.myc(True, False)
            GetTextBox1.Visible = AppSession.Session.FeatureFlags.myc(True, False)

            GetAttachmentsPanel.Text = StringResources.GetCachedString(1275607089)
            GetAttachmentsPanel.TextoSelecionarAnexo = StringResources.GetCachedString(1276958465)
            GetAttachmentsPanel.TextoExibirAnexo = StringResources.GetCachedString(1276822549)
            GetAttachmentsPanel.TextoRemoverAnexo = StringResources.GetCachedString(1276682316)
            ' The panel flag and _hasAttachment are both reset here so that they agree when the
            ' form starts with no attachment.
            GetAttachmentsPanel.TemAnexo = False
            _hasAttachment = False

            GetFlexGrid44.AllowMenus = True
            GetFlexGrid44.AddMenu(StringResources.GetCachedString(1277095195), StringResources.GetCachedString(1275607045), String.Empty)
            ' Defines three columns with data-type codes 1, 0 and 2. Only the third column gets a
            ' format, made from a cached string followed by BuildPaddedQuantityText.
            GetFlexGrid44.SetCol(StringResources.GetCachedString(1276823479), String.Empty, CType(1, NORRARA.Visual.TiposDados), True, 0, False, Nothing, False)
            GetFlexGrid44.SetCol(StringResources.GetCachedString(1275607067), String.Empty, CType(0, NORRARA.Visual.TiposDados), True, 0, False, Nothing, False)
            GetFlexGrid44.SetCol(StringResources.GetCachedString(1277094909), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedQuantityText(True, True), CType(2, NORRARA.Visual.TiposDados), False, 0, False, Nothing, False)
            GetFlexGrid44.AllowInsertRemoveRows = False

            GetCategoryCombo.Items.Clear()
            GetCategoryCombo.Items.Add(StringResources.GetCachedString(1277001954))
            GetCategoryCombo.Items.Add(StringResources.GetCachedString(1277018737))
            GetCategoryCombo.Items.Add(StringResources.GetCachedString(1276989734))
            ' Setting index 0 is valid because the three Adds above guarantee the combo has items.
            GetCategoryCombo.SelectedIndex = 0

            NORRARA.Visual.Forms.MontaListaColecao(GetStatusCombo, FiscalItemRules.GetPurposeLabels(True), False, StringResources.GetCachedString(1276644933))

            ' TypeCombo is disabled while it is refilled and enabled again afterwards. Each item
            ' text begins with its own index as a digit, so the text of item 3 starts with "3".
            TypeCombo.Enabled = False
            TypeCombo.Items.Clear()
            TypeCombo.Items.Add(CStr(0) & StringResources.GetCachedString(1275607166))
            TypeCombo.Items.Add(CStr(1) & StringResources.GetCachedString(1275607119))
            TypeCombo.Items.Add(CStr(2) & StringResources.GetCachedString(1275607132))
            TypeCombo.Items.Add(CStr(3) & StringResources.GetCachedString(1275607486))
            TypeCombo.Items.Add(CStr(4) & StringResources.GetCachedString(1275607445))
            TypeCombo.Items.Add(CStr(5) & StringResources.GetCachedString(1275607494))
            TypeCombo.SelectedIndex = 0
            TypeCombo.Enabled = True

            ' This call runs after TypeCombo has been filled and set to index 0.
            ConfigureTabVisibility()

            ' StatusCombo gets nine items in total: the first three are prefixed with the digits 0
            ' to 2, and the remaining six are the cached strings alone.
            StatusCombo.Enabled = False
            StatusCombo.Items.Clear()
            StatusCombo.Items.Add(CStr(0) & StringResources.GetCachedString(1275607340))
            StatusCombo.Items.Add(CStr(1) & StringResources.GetCachedString(1275607298))
            StatusCombo.Items.Add(CStr(2) & StringResources.GetCachedString(1275607313))
            StatusCombo.Items.Add(StringResources.GetCachedString(1276162521))
            StatusCombo.Items.Add(StringResources.GetCachedString(1276162318))
            StatusCombo.Items.Add(StringResources.GetCachedString(1276162419))
            StatusCombo.Items.Add(StringResources.GetCachedString(1276162392))
            StatusCombo.Items.Add(StringResources.GetCachedString(1276165820))
            StatusCombo.Items.Add(StringResources.GetCachedString(1276165876))
            StatusCombo.SelectedIndex = 0
            StatusCombo.Enabled = True

            ' This combo receives 21 items and starts on the first, following the same disable,
            ' fill and re-enable pattern as the others.
            GetComboBox24.Enabled = False
            GetComboBox24.Items.Clear()
            GetComboBox24.Items.Add(StringResources.GetCachedString(1275607360))
            GetComboBox24.Items.Add(StringResources.GetCachedString(1275610788))
            GetComboBox24.Items.Add(StringResources.GetCachedString(1275610776))
            GetComboBox24.Items.Add(StringResources.GetCachedString(1275610823))
            GetComboBox24.Items.Add(StringResources.GetCachedString(1275610629))
            GetComboBox24.Items.Add(StringResources.GetCachedString(1275610648))
            GetComboBox24.Items.Add(StringResources.GetCachedString(1275610742))
            GetComboBox24.Items.Add(StringResources.GetCachedString(1275610700))
            GetComboBox24.Items.Add(StringResources.GetCachedString(1277087820))
            GetComboBox24.Items.Add(StringResources.GetCachedString(1275611048))
            GetComboBox24.Items.Add(StringResources.GetCachedString(1275611117))
            GetComboBox24.Items.Add(StringResources.GetCachedString(1277088214))
            GetComboBox24.Items.Add(StringResources.GetCachedString(1277088008))
            GetComboBox24.Items.Add(StringResources.GetCachedString(1275611072))
            GetComboBox24.Items.Add(StringResources.GetCachedString(1277091516))
            GetComboBox24.Items.Add(StringResources.GetCachedString(1277091583))
            GetComboBox24.Items.Add(StringResources.GetCachedString(1275610882))
            GetComboBox24.Items.Add(StringResources.GetCachedString(1275610950))
            GetComboBox24.Items.Add(StringResources.GetCachedString(1275610964))
            GetComboBox24.Items.Add(StringResources.GetCachedString(1277091712))
            GetComboBox24.Items.Add(StringResources.GetCachedString(1275610244))
            GetComboBox24.SelectedIndex = 0
            GetComboBox24.Enabled = True

            ' Each Configura call passes a TiposDados code cast from an integer, an optional
            ' lookup button and an optional link. The fourth argument is 0 everywhere except
            ' GetRangeEndBox (7) and GetCategoryCodeBox (20). PhoneBox is the only box that also
            ' gets a timer.
            PhoneBox.Configura(CType(3, NORRARA.Visual.TiposDados), CityLookupButton, Nothing, 0, False)
            PhoneBox.AtivaTimer(500)
            ContactPhoneBox.Configura(CType(3, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetSearchBox.Configura(CType(3, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            ContactPersonBox.Configura(CType(1, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetExtraBox.Configura(CType(3, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetSuffixBox.Configura(CType(8, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetStartBox.Configura(CType(1, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            ContactEmailBox.Configura(CType(1, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetDescriptionBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetCodeBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetTextBox53.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetTextBox52.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetTextBox51.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetTextBox50.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetTextBox49.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetTextBox47.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetTextBox48.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, GetSupplierLink, 0, False)
            GetNotesBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetFilterBox.Configura(CType(3, NORRARA.Visual.TiposDados), GetQuickSearchButton, GetClearFilterLink, 0, False)
            ReferenceBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetTextBox14.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetTextBox13.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetTextBox54.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetSupplierBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetTextBox1.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetTextBox55.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            ' AddressBox is paired with AddressLookupButton and GetFifthLink. Its text is also
            ' read by the third lookup and by the second and third link handlers.
            AddressBox.Configura(CType(1, NORRARA.Visual.TiposDados), AddressLookupButton, GetFifthLink, 0, False)
            GetDescriptionBox2.Configura(CType(1, NORRARA.Visual.TiposDados), CodeLookupButton, DescriptionLink, 0, False)
            GetCodeBox2.Configura(CType(1, NORRARA.Visual.TiposDados), DescriptionLookupButton, GetSecondLink, 0, False)
            CountryBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            PostalBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetTextBox21.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetTextBox20.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetTextBox22.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetRangeStartBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            RegistrationBox.Configura(CType(3, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            ComplementBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            PaymentTermBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            DiscountBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            CreditLimitBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            ' GetTextBox17 is the same box that the first lookup handler and OnFirstLinkClicked
            ' use.
            GetTextBox17.Configura(CType(8, NORRARA.Visual.TiposDados), GetQuickSearchButton18, GetLinkLabel28, 0, False)
            GetTextBox38.Configura(CType(8, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetMainCodeBox.Configura(CType(1, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetRangeEndBox.Configura(CType(8, NORRARA.Visual.TiposDados), Nothing, Nothing, 7, False)
            GetCategoryCodeBox.Configura(CType(1, NORRARA.Visual.TiposDados), Nothing, Nothing, 20, False)
            SecondaryCodeBox.Configura(CType(1, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            NoteBox.Configura(CType(3, NORRARA.Visual.TiposDados), NoteLookupButton, NoteLink, 0, False)
            GetPeriodEndBox.Configura(CType(3, NORRARA.Visual.TiposDados), GetPeriodSearchButton, GetPeriodLink, 0, False)
            GetPeriodStartBox.Configura(CType(2, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetDateBox.Configura(CType(0, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            GetAccountBox.Configura(CType(3, NORRARA.Visual.TiposDados), GetAccountSearchButton, GetAccountLink, 0, False)

            ' The owner group is only ever hidden here, never shown, so when the flag is on its
            ' visibility is left unchanged.
            If Not AppSession.Session.FeatureFlags.myo() Then
                GetOwnerGroup.Visible = False
            End If

            ' Each of the six labels wraps a configured value between the same two cached strings.
            ' For example, if ReadConfiguredLabelD returns X, the label reads prefix, then X, then
            ' suffix.
            GetLabel66.Text = StringResources.GetCachedString(1276171062) & AccountingRules.ReadConfiguredLabelD() & StringResources.GetCachedString(1276644207)
            GetLabel65.Text = StringResources.GetCachedString(1276171062) & AccountingRules.GetDefaultUnitCode() & StringResources.GetCachedString(1276644207)
            GetLabel64.Text = StringResources.GetCachedString(1276171062) & AccountingRules.GetDefaultUnitName() & StringResources.GetCachedString(1276644207)
            GetLabel63.Text = StringResources.GetCachedString(1276171062) & AccountingRules.ReadConfiguredLabelA() & StringResources.GetCachedString(1276644207)
            GetLabel62.Text = StringResources.GetCachedString(1276171062) & AccountingRules.ReadConfiguredLabelB() & StringResources.GetCachedString(1276644207)
            GetLabel61.Text = StringResources.GetCachedString(1276171062) & AccountingRules.ReadConfiguredLabelC() & StringResources.GetCachedString(1276644207)

            ' The second argument of each AddMenu call below is the command string that
            ' RunRowCommand matches. In order they correspond to its reload, open and new
            ' branches.
            ItemsGrid.AllowMenus = True
            ItemsGrid.AddMenu(StringResources.GetCachedString(1275610267), StringResources.GetCachedString(1275610366), String.Empty)
            ItemsGrid.AddMenuSep()
            ItemsGrid.AddMenu(StringResources.GetCachedString(1275610322), StringResources.GetCachedString(1276646232), String.Empty)
            ItemsGrid.AddMenu(StringResources.GetCachedString(1275610114), StringResources.GetCachedString(1275610234), String.Empty)

            ' The status box and its link are hidden together so that neither is left visible
            ' without the other.
            If Not AppSession.Session.FeatureFlags.myd(True, True) Then
                GetStatusBox.Visible = False
                GetStatusLink.Visible = False
            End If

            ' The saved tab is restored only after every control on the tabs has been configured.
            FormStateHelpers.RestoreSelectedTab(GetMainTabs)

            ' A blank record with a fresh code is created before the flag is set.
            CreateNewRecord(Nothing, Nothing)

            ' The flag is set last, so if any step above throws, the next call to Initialize runs
            ' the full setup again.
            _isInitialized = True

        End If
    End Sub

    ''' <summary>
    ''' Uses the same command string as the first menu item after the separator, so the default
    ''' action opens the related form for the selected row.
    ''' </summary>
    Private Sub RunDefaultCommand(ByVal Row As Integer, ByVal Col As Integer)
        RunRowCommand(Row, Col, StringResources.GetCachedString(1276646232))
    End Sub

    Private Sub RunRowCommand(ByVal Row As Integer, ByVal Col As Integer, ByVal Command As String)
        ' Matching is done on the lowercased, trimmed command, so " ABC " is compared as "abc".
        Dim Comando As String = LCase(Trim(Command))

        Select Case Comando
            Case StringResources.GetCachedString(1276646232)
                ' The fields of vmy are written only when ShowOrActivateForm returns True.
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vmy, False, False, True, True, StringResources.GetCachedString(1276646392), CType(0, DialogMode), System.Windows.Forms.DialogResult.None) Then
                    AppHost.AppSession.vmy.CodeBox.Text = PhoneBox.Text
                    ' With no row selected (Row of -1), ItemCodeBox keeps its current text.
                    ' Otherwise it receives column 1 of the current row.
                    If ItemsGrid.Row >= 0 Then
                        AppHost.AppSession.vmy.ItemCodeBox.Text = ItemsGrid.TextMatrix(ItemsGrid.Row, 1)
                    End If
                End If

            ' CodeBox is filled before NewButton is clicked, and focus moves to ItemCodeBox only
            ' after that click.
            Case StringResources.GetCachedString(1275610234)
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vmy, False, False, True, True, StringResources.GetCachedString(1276646392), CType(0, DialogMode), System.Windows.Forms.DialogResult.None) Then
                    AppHost.AppSession.vmy.CodeBox.Text = PhoneBox.Text
                    AppHost.AppSession.vmy.NewButton.PerformClick()
                    NORRARA.Visual.Forms.Foco(AppHost.AppSession.vmy.ItemCodeBox, True, True)
                End If

            Case StringResources.GetCachedString(1275610366)
                ' Clears the rows before reloading, so the grid holds only what this query returns
                ' for the escaped PhoneBox text. The same database object is then handed back to
                ' AppSession.
                ItemsGrid.ClearRows()
                Dim Bd As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
                ItemsGrid.AddSql(Bd, StringResources.GetCachedString(1275610185) & PhoneBox.Text.Replace("'", "''") & StringResources.GetCachedString(1275609841), True, True, False)
                AppSession.SetDatabase(Bd)
        End Select
    End Sub

    ''' <summary>
    ''' Opens the related form and copies GetTextBox17's text into its CodeBox, but only when the
    ''' form could be shown or activated.
    ''' </summary>
    Public Sub OnFirstLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vla, False, False, True, True, StringResources.GetCachedString(1276646001), CType(0, DialogMode), System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.vla.CodeBox.Text = GetTextBox17.Text
        End If
    End Sub

    ''' <summary>
    ''' The second and third link handlers open the same form, vly, and both copy AddressBox into
    ''' its CodeBox.
    ''' </summary>
    Public Sub OnSecondLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vly, False, False, True, True, StringResources.GetCachedString(1276645968), CType(0, DialogMode), System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.vly.CodeBox.Text = AddressBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Additionally loads the tree, but only when both numbers are positive. For example,
    ''' AddressBox "5" with GetDescriptionBox2 "12" calls LoadTree(12), while "0" or an empty value
    ''' in either box skips the call.
    ''' </summary>
    Public Sub OnThirdLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vly, False, False, True, True, StringResources.GetCachedString(1276645968), CType(0, DialogMode), System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.vly.CodeBox.Text = AddressBox.Text
            If Val(AddressBox.Text) > 0 And Val(GetDescriptionBox2.Text) > 0 Then
                ' CInt rounds the value returned by Val, so "12.6" becomes 13.
                AppHost.AppSession.vly.LoadTree(CInt(Val(GetDescriptionBox2.Text)))
            End If
        End If
    End Sub

End Class
