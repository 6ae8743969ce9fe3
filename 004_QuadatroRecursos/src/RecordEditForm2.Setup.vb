' Drives a record-editing form whose code box, QuickSearchTextBox, is at the centre of most
' actions. Four click handlers pass a TiposMov value to SaveMovement, which hands that value, the
' box and its parsed number to TBMovimentaNumero. On load, Initialize runs once to set up grids,
' combo boxes and typed text boxes, then ends by calling ApplyModeLayout and NewRecord, which
' fills the box from TBNovoCodigo. Other handlers open forms held by AppHost.AppSession and copy a
' code into them. The Refresh*Description handlers fill a read-out box through TBLerCampoTabela,
' using a condition built from another box.
Imports NORRARA.Dados
Imports NORRARA

Partial Public NotInheritable Class RecordEditForm2
    Inherits Form

    ''' <summary>
    ''' Becomes True only at the very end of Initialize, after NewRecord returns, so a run that
    ''' throws part-way is repeated on the next call; passing force skips this check.
    ''' </summary>
    Private _isInitialized As Boolean

    ''' <summary>
    ''' The four movement handlers differ only in the TiposMov member they pass to SaveMovement:
    ''' Primeiro, Anterior, Proximo or Ultimo.
    ''' </summary>
    Private Sub OnMovementKind0Click(sender As System.Object, e As System.EventArgs)

        Me.SaveMovement(TiposMov.Primeiro)

    End Sub

    Private Sub OnMovementKind1Click(sender As System.Object, e As System.EventArgs)
        Me.SaveMovement(TiposMov.Anterior)
    End Sub

    Private Sub OnMovementKind2Click(sender As System.Object, e As System.EventArgs)
        Me.SaveMovement(TiposMov.Proximo)
    End Sub

    Private Sub OnMovementKind3Click(sender As System.Object, e As System.EventArgs)
        Me.SaveMovement(TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' Every movement call uses the same two cached field strings as NewRecord, so both work
    ''' against the same table and code field.
    ''' </summary>
    Private Sub SaveMovement(movement As NORRARA.Dados.TiposMov)
        Dim database As BaseDadosX = AppSession.GetDatabase()
        Dim _Campo As String = StringResources.GetCachedString(1276653497)
        ' Val reads only the leading numeric part of the text, so "12abc" gives 12 and empty text
        ' gives 0; CInt then rounds to the nearest even integer on a tie and throws
        ' OverflowException for values outside the Integer range.
        Dim _Codigo As Integer = CInt(Val(QuickSearchTextBox.Text))

        Dim _CampoCod As String = StringResources.GetCachedString(1276647699)

        ' The control itself is passed along with its parsed number, so the call receives the box
        ' and not only the number.
        database.TBMovimentaNumero(
                    _Campo,
                    _Codigo,
                    _CampoCod,
                    QuickSearchTextBox,
                    movement,
                    String.Empty)

    End Sub

    ''' <summary>
    ''' This has an event-handler signature so it can be wired to a button, and Initialize also
    ''' calls it directly with Nothing for both arguments.
    ''' </summary>
    Public Sub NewRecord(sender As System.Object, e As System.EventArgs)
        Dim codeBox As NORRARA.Visual.TextBox = QuickSearchTextBox
        Dim database As BaseDadosX = AppSession.GetDatabase()
        Dim _Campo As String = StringResources.GetCachedString(1276653497)
        Dim _CampoCod As String = StringResources.GetCachedString(1276647699)

        ' This variable is passed into TBNovoCodigo, and this method never reads it again
        ' afterwards.
        Dim __NovoCodigo As String = String.Empty
        ' The string that TBNovoCodigo returns becomes the new code. codeBox is just another
        ' reference to QuickSearchTextBox.
        codeBox.Text = database.TBNovoCodigo(
                        _Campo,
                        _CampoCod,
                        String.Empty,
                        False,
                        True,
                        False,
                        String.Empty,
                        __NovoCodigo
                        )

        ' When LockButton is checked, the date is reset to Today, a date with a midnight time, and
        ' the item rows are cleared before focus moves to the date picker. Otherwise only the
        ' focus changes and every other field keeps its value.
        If LockButton.Checked Then
            DatePicker.Value = Today
            ItemsGrid.ClearRows()
            NORRARA.Visual.Forms.Foco(DatePicker, True, True)
        Else
            NORRARA.Visual.Forms.Foco(QuickSearchTextBox, True, True)
        End If

        RefreshOptionCheck()

        ' The Novo flag is signalled last, after the code, the fields and the option check have
        ' been updated.
        InfoFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Novo)

    End Sub

    Private Sub OnFirstLookupClick(sender As System.Object, e As System.EventArgs)
        ' Opens a lookup dialog that targets QuickSearchTextBox. The other arguments are empty,
        ' and no FieldSlot is given.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646869), QuickSearchTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub OnFormLoad(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        AppHost.AppSession.MainWindow.Track(Me.Text, Me.Name, False)
        ' False lets later loads skip the setup once _isInitialized is set.
        Initialize(False)
        ' The early Return stops the hiding branch below from running when the feature is on. When
        ' it is off, all four accounting controls are hidden.
        If CBool(AccountingRules.IsFeatureEnabled2()) Then
            AccountingLinkLabel.Visible = True
            AccountingCodeTextBox.Visible = True
            AccountingSearchButton.Visible = True
            AccountingNameTextBox.Visible = True
            Return
        End If
        AccountingLinkLabel.Visible = False
        AccountingCodeTextBox.Visible = False
        ' The code is cleared as well as hidden, so no value stays in a box the user cannot see.
        AccountingCodeTextBox.Text = String.Empty
        AccountingSearchButton.Visible = False
        AccountingNameTextBox.Visible = False
    End Sub

    Private Sub OnSecondLookupClick(sender As System.Object, e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646155), AccountingCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub RefreshFirstDescription(sender As System.Object, e As System.EventArgs)
        ' Val turns the box text into a number before it is joined to the condition string, so
        ' "12a" adds 12 and non-numeric text adds 0.
        AccountingNameTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276644309) & Val(AccountingCodeTextBox.Text), False)
    End Sub

    Public Sub OnSelectLinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' The code is copied into RecordEditForm7 only when ShowOrActivateForm returns True.
        Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm7, False, False, True, True, StringResources.GetCachedString(1276646155), 0, DialogResult.None)
        If opened Then
            AppHost.AppSession.RecordEditForm7.CodeTextBox.Text = AccountingCodeTextBox.Text
        End If
    End Sub

    Private Sub OnFormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Track is called with the same arguments used at load. The form is then disposed, so
        ' closing it ends this instance.
        AppHost.AppSession.MainWindow.Track(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Sets up every control in a fixed order and finishes by starting a new record. Without force
    ''' it does nothing after the first successful run.
    ''' </summary>
    Public Sub Initialize(Optional force As Boolean = False)
        If force OrElse Not _isInitialized Then
            ' Only QuickSearchTextBox is given to InfoFlag.Start.
            InfoFlag.Start(New Control() {QuickSearchTextBox})
            PrintButton.PermiteImprimir(True)
            PrintPreviewButton.PermiteImprimir(True)
            Dim row As Short
            ' CityComboBox is filled from the field names that InstallmentData.GetFullFieldNames
            ' returns.
            NORRARA.Visual.Forms.MontaListaColecao(CityComboBox, InstallmentData.GetFullFieldNames(), False, StringResources.GetCachedString(1276644933))
            ' Column 0 is a list column with five choices, and its first choice is the same string
            ' the loop below writes into every row. Column 1 is a Padrao column whose fourth
            ' argument is True.
            CategoryGrid.SetCol(StringResources.GetCachedString(1276641573), String.Empty, NORRARA.Visual.TiposDados.Lista, False, 0, False, New String() {StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1277018721), StringResources.GetCachedString(1277018729), StringResources.GetCachedString(1277018737), StringResources.GetCachedString(1276989734)}, False)
            CategoryGrid.SetCol(StringResources.GetCachedString(1277018745), String.Empty, NORRARA.Visual.TiposDados.Padrao, True, 0, False, Nothing, False)
            ' Twelve rows, 0 to 11, are added one at a time. Each AddRow comes before its
            ' TextMatrix write so that the row index exists when column 1 is filled.
            With CategoryGrid
                .AddRow()
                .TextMatrix(0, 1) = StringResources.GetCachedString(1277018697)
                .AddRow()
                .TextMatrix(1, 1) = StringResources.GetCachedString(1277019053)
                .AddRow()
                .TextMatrix(2, 1) = StringResources.GetCachedString(1277019070)
                .AddRow()
                .TextMatrix(3, 1) = StringResources.GetCachedString(1277019028)
                .AddRow()
                .TextMatrix(4, 1) = StringResources.GetCachedString(1277005971)
                .AddRow()
                .TextMatrix(5, 1) = StringResources.GetCachedString(1277019111)
                .AddRow()
                .TextMatrix(6, 1) = StringResources.GetCachedString(1277019125)
                .AddRow()
                .TextMatrix(7, 1) = StringResources.GetCachedString(1277019094)
                .AddRow()
                .TextMatrix(8, 1) = StringResources.GetCachedString(1277018929)
                .AddRow()
                .TextMatrix(9, 1) = StringResources.GetCachedString(1277018893)
                .AddRow()
                .TextMatrix(10, 1) = StringResources.GetCachedString(1277018988)
                .AddRow()
                .TextMatrix(11, 1) = StringResources.GetCachedString(1277019006)
                ' Rows is 12 here, so row runs from 0 to 11 and every row starts with the first
                ' list choice.
                For row = 0 To .Rows - 1
                    SetGridCategory(row, StringResources.GetCachedString(1276641573))
                Next
                ' Row insert and remove are turned off only after the twelve rows exist, so the
                ' user cannot change that fixed set.
                .AllowInsertRemoveRows = False
                .Refresh()
            End With
            ' Clearing first keeps exactly four items even when force runs Initialize again, and
            ' index 0 is selected.
            StatusComboBox.Items.Clear()
            StatusComboBox.Items.Add(StringResources.GetCachedString(1277018952))
            StatusComboBox.Items.Add(StringResources.GetCachedString(1277018970))
            StatusComboBox.Items.Add(StringResources.GetCachedString(1277018278))
            StatusComboBox.Items.Add(StringResources.GetCachedString(1277018291))
            StatusComboBox.SelectedIndex = 0
            ' Menus are enabled, then a separator is added before the single extra menu item.
            ItemsGrid.AllowMenus = True
            ItemsGrid.AddMenuSep()
            ItemsGrid.AddMenu(StringResources.GetCachedString(1277018300), StringResources.GetCachedString(1276646325), String.Empty)
            ItemsGrid.SetCol(StringResources.GetCachedString(1276843739), StringResources.GetCachedString(1276834912), NORRARA.Visual.TiposDados.Texto, False, 0, True, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1276856772), String.Empty, NORRARA.Visual.TiposDados.Padrao, True, 0, False, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276844944), NORRARA.Visual.TiposDados.Padrao, True, 0, False, Nothing, False)
            ' The fourth column's second argument joins a cached string with the text from
            ' ReportHelper.BuildPaddedUnitText.
            ItemsGrid.SetCol(StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(False, True), NORRARA.Visual.TiposDados.Valor, False, 0, False, Nothing, False)
            ' The second argument here is fifty '@' characters followed by a cached string.
            ItemsGrid.SetCol(StringResources.GetCachedString(1277018355), New String("@"c, 50) & StringResources.GetCachedString(1276641638), NORRARA.Visual.TiposDados.Texto, False, 0, True, Nothing, False)
            ItemsGrid.AllowInsertRemoveRows = True
            ' Configura takes the data type, an optional search button and an optional link label.
            ' Here the code box is paired with SearchButton.
            QuickSearchTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, SearchButton, Nothing, 0, False)
            ' The code box is read-only, shown in the Control colour and still reachable with Tab,
            ' so its value comes from NewRecord and the other code rather than from typing.
            QuickSearchTextBox.ReadOnly = True
            QuickSearchTextBox.BackColor = SystemColors.Control
            QuickSearchTextBox.TabStop = True
            ' NeighborhoodTextBox and ZipCodeTextBox share MapLinkLabel.
            NeighborhoodTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Nothing, MapLinkLabel, 0, False)
            ZipCodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Nothing, MapLinkLabel, 0, False)
            ComplementTextBox.Configura(NORRARA.Visual.TiposDados.Texto, Nothing, Nothing, 0, False)
            PhoneTextBox.Configura(NORRARA.Visual.TiposDados.Texto, Nothing, Nothing, 0, False)
            NumberTextBox.Configura(NORRARA.Visual.TiposDados.Texto, Nothing, Nothing, 0, False)
            StreetTextBox.Configura(NORRARA.Visual.TiposDados.Texto, Nothing, Nothing, 0, False)
            NameTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, QuickSearchButton2, NameLinkLabel, 0, False)
            SecondFilterTextBox.Configura(NORRARA.Visual.TiposDados.Texto, QuickSearchButton, HistoryLinkLabel, 0, False)
            FilterTextBox.Configura(NORRARA.Visual.TiposDados.Texto, FilterSearchButton, ReportLinkLabel, 0, False)
            AliasTextBox.Configura(NORRARA.Visual.TiposDados.Texto, Nothing, Nothing, 0, False)
            ContactTextBox.Configura(NORRARA.Visual.TiposDados.Texto, Nothing, Nothing, 0, False)
            EmailTextBox.Configura(NORRARA.Visual.TiposDados.Texto, Nothing, Nothing, 0, False)
            ItemCodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, ItemSearchButton, QuickLinkValue, 0, False)
            ItemDescriptionTextBox.Configura(NORRARA.Visual.TiposDados.Texto, Nothing, Nothing, 0, False)
            ValueTextBox1.Configura(NORRARA.Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            ValueTextBox2.Configura(NORRARA.Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            ValueTextBox3.Configura(NORRARA.Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            ValueTextBox4.Configura(NORRARA.Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            CountTextBox1.Configura(NORRARA.Visual.TiposDados.Inteiro, Nothing, Nothing, 0, False)
            ValueTextBox5.Configura(NORRARA.Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            ValueTextBox6.Configura(NORRARA.Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            ValueTextBox7.Configura(NORRARA.Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            ValueTextBox8.Configura(NORRARA.Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            ValueTextBox9.Configura(NORRARA.Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            ValueTextBox10.Configura(NORRARA.Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            ValueTextBox11.Configura(NORRARA.Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            ValueTextBox12.Configura(NORRARA.Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            CountTextBox2.Configura(NORRARA.Visual.TiposDados.Inteiro, Nothing, Nothing, 0, False)
            ValueTextBox13.Configura(NORRARA.Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            ' The accounting code box is configured even when OnFormLoad later hides it.
            AccountingCodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, AccountingSearchButton, AccountingLinkLabel, 0, False)
            ' The tab is restored and the layout applied before NewRecord fills the code box.
            FormStateHelpers.RestoreSelectedTab(MainTabControl)
            ApplyModeLayout()
            NewRecord(Nothing, Nothing)
            _isInitialized = True
        End If
    End Sub

    Public Sub OnSecondSelectLinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.SelectionForm, False, False, True, True, StringResources.GetCachedString(1276647189), 0, DialogResult.None)
        If opened Then
            ' The text is set before LoadCustomerData is called, so the load sees the copied
            ' value.
            AppHost.AppSession.SelectionForm.ReferenceTextBox.Text = NeighborhoodTextBox.Text
            AppHost.AppSession.SelectionForm.LoadCustomerData()
        End If
    End Sub

    Public Sub OnThirdSelectLinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ItemRegistrationForm2, False, False, True, True, StringResources.GetCachedString(1276646811), 0, DialogResult.None)
        If opened Then
            ' The item code is copied only when the form was shown or activated.
            AppHost.AppSession.ItemRegistrationForm2.CodeTextBox.Text = ItemCodeTextBox.Text
        End If
    End Sub

    Private Sub RefreshSecondDescription(sender As System.Object, e As System.EventArgs)
        ' Single quotes are doubled before the text is placed between two cached strings, so
        ' O'Neil becomes O''Neil in the condition.
        NoteTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276764337), StringResources.GetCachedString(1276648071) & SecondFilterTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)
    End Sub

    Private Sub RefreshThirdDescription(sender As System.Object, e As System.EventArgs)
        SearchFilterTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276765666), StringResources.GetCachedString(1276648071) & FilterTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)
        ' The layout is applied again after the third description changes.
        ApplyModeLayout()
    End Sub
End Class
