' Handles the buttons, links and grid events of a record form: lookup dialogs fill its text boxes,
' four movement buttons call TBMovimenta, and grid edits pull values from the database. Most
' actions take the number in FilterTimerBox through Val and join it to query fragments from
' StringResources, doubling single quotes in any user text first. Database work goes through the
' BaseDadosX returned by AppSession.GetDatabase. Load calls Initialize, which builds the lists,
' grid columns and text-box bindings and ends by preparing a new record. The _busy flag stops
' later calls to Initialize without force from rebuilding. Link clicks open or activate another
' form and copy a code from this form into it.
Partial Public NotInheritable Class ClientRecordForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The four movement handlers differ only in the TiposMov value they pass to RegisterMovement:
    ''' movEntrada, movSaida, movUp or movDown.
    ''' </summary>
    Private Sub RegisterMovementType0Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RegisterMovement(NORRARA.Dados.TiposMov.movEntrada)
    End Sub
    Private Sub RegisterMovementType1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RegisterMovement(NORRARA.Dados.TiposMov.movSaida)
    End Sub
    Private Sub RegisterMovementType2Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RegisterMovement(NORRARA.Dados.TiposMov.movUp)
    End Sub
    Private Sub RegisterMovementType3Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RegisterMovement(NORRARA.Dados.TiposMov.movDown)
    End Sub
    ''' <summary>
    ''' CanEdit is set only while TBMovimenta runs and is cleared before RefreshDetails reloads the
    ''' view. There is no Try/Finally, so an exception from TBMovimenta leaves CanEdit True and
    ''' skips RefreshDetails.
    ''' </summary>
    Private Sub RegisterMovement(ByVal movementType As NORRARA.Dados.TiposMov)
        CanEdit = True
        Dim bd As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        ' Both boxes are read through Val, so blank or non-numeric text becomes 0 and "12abc"
        ' becomes 12. The two field names and the two text boxes are passed in matching order. The
        ' last argument is empty when FilterTimerBox holds 0 or less. Otherwise it is the fragment
        ' followed by that number, so "7" gives the fragment plus 7.
        bd.TBMovimenta(StringResources.GetCachedString(1275728630), StringResources.GetCachedString(1276644309) & Val(GetAutoSearchTextBox.Text) & StringResources.GetCachedString(1276824829) & Val(FilterTimerBox.Text), New String() {StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276644844)}, New NORRARA.Visual.TextBox() {FilterTimerBox, GetAutoSearchTextBox}, movementType, StringResources.GetCachedString(1275730228), False, If(Val(FilterTimerBox.Text) <= 0, String.Empty, StringResources.GetCachedString(1276824829) & Val(FilterTimerBox.Text)))
        CanEdit = False
        RefreshDetails()
    End Sub
    Public Sub NewRecordClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ResetForNewRecord(True)
    End Sub
    ''' <summary>
    ''' Gets a new code from TBNovoCodigo, limited by FilterTimerBox's value, and writes it into
    ''' GetAutoSearchTextBox. The box gets focus only when setFocus is True. The form itself always
    ''' gets focus, and StatusFlag is then signalled Novo.
    ''' </summary>
    Public Sub ResetForNewRecord(ByVal setFocus As Boolean)
        Dim ctl As NORRARA.Visual.TextBox = GetAutoSearchTextBox
        Dim bd As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        ' The new code depends on the number in FilterTimerBox, so that box must be filled before
        ' this call; if it is blank, Val passes 0.
        ctl.Text = bd.TBNovoCodigo(StringResources.GetCachedString(1275728630), StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276823411) & Val(FilterTimerBox.Text), False, True, False, String.Empty, String.Empty)
        If setFocus Then
            NORRARA.Visual.Forms.Foco(GetAutoSearchTextBox, True, True)
        End If
        NORRARA.Visual.Forms.Foco(Me, True, True)
        StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Novo)
    End Sub
    Private Sub OpenFirstLookupClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each lookup handler opens the dialog for one key and sends the picked value back into
        ' the text box it is given. The third argument is an extra filter, which is empty here.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646052), FilterCodeText, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    Private Sub OpenFilteredLookupClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The filter always holds FilterTimerBox's value. A name clause is added only when
        ' FilterNameBox is not blank after Trim, with quotes doubled, so O'Neil is sent as O''Neil
        ' and stays inside the quoted literal.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646775), SearchFilterBox, StringResources.GetCachedString(1275730184) & Val(FilterTimerBox.Text) & If(Trim(FilterNameBox.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1275733743) & Replace(FilterNameBox.Text, "'", "''") & StringResources.GetCachedString(1276645316)) & StringResources.GetCachedString(1276644587), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    Private Sub OpenSecondLookupClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The same lookup key also serves OpenThirdLookupClick, which sends its result to
        ' LinkFilterBox instead of GetFilterTextBox.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), GetFilterTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    Private Sub OpenThirdLookupClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), LinkFilterBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    Private Sub CopyValueToSelectionClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' When FilterTimerBox is blank or non-numeric its value is 0, and the dialog opens with no
        ' filter. Otherwise the filter is the fragment followed by that number. Both boxes are
        ' passed as an array, so one pick can fill both.
        If Val(FilterTimerBox.Text) = 0 Then
            FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646129), New NORRARA.Visual.TextBox() {FilterTimerBox, GetAutoSearchTextBox}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
        Else
            FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646129), New NORRARA.Visual.TextBox() {FilterTimerBox, GetAutoSearchTextBox}, StringResources.GetCachedString(1275733722) & Val(FilterTimerBox.Text), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
        End If
    End Sub
    Private Sub OpenFourthLookupClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646021), FilterTimerBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    Private Sub OpenFifthLookupClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), FilterNameBox, StringResources.GetCachedString(1275733561) & Val(FilterTimerBox.Text) & StringResources.GetCachedString(1276644587), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    Private Sub CopyValueFromSourceClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Copies the start date into the end date, giving a range that covers a single day.
        EndDatePicker.Value = StartDatePicker.Value
    End Sub
    ''' <summary>
    ''' The order matters here: UpdateFieldVisibility reads KindList and SearchTypeList, and their
    ''' items only exist after Initialize has filled them.
    ''' </summary>
    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        AppHost.AppSession.MainForm.RefreshWindowList(Me.Text, Me.Name, False)
        Initialize(False)
        UpdateFieldVisibility()
    End Sub
    Private Sub UpdateFieldVisibility()
        ' The extra search fields are shown only when three things hold: Val of SearchTypeList's
        ' text is 0, Val of KindList's text is 1 or 2, and IsFeatureEnabled2 returns True. Val
        ' reads only leading digits, so item text that does not start with a number counts as 0.
        If Val(SearchTypeList.Text) = 0 AndAlso (Val(KindList.Text) = 1 OrElse Val(KindList.Text) = 2) AndAlso AccountingRules.IsFeatureEnabled2() Then
            GetActionLinkLabel.Visible = True
            GetSearchTextBox.Visible = True
            SearchTextButton.Visible = True
            GetIdTextBox.Visible = True
        Else
            GetActionLinkLabel.Visible = False
            GetSearchTextBox.Visible = False
            ' Hiding the search box also clears it, so a hidden box never keeps a value from an
            ' earlier selection.
            GetSearchTextBox.Text = String.Empty
            SearchTextButton.Visible = False
            GetIdTextBox.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' The window list is updated again on close, as it was on load, before the form disposes
    ''' itself.
    ''' </summary>
    Private Sub OnFormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainForm.RefreshWindowList(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub
    ' Inicializar 
    Dim _busy As Boolean
    ''' <summary>
    ''' The body runs when force is True or _busy is still False. _busy is set only as the last
    ''' step, so after one full run Initialize(False) does nothing. A run that throws partway leaves
    ''' _busy False, so the next call tries again.
    ''' </summary>
    Public Sub Initialize(Optional ByVal force As Boolean = False)
        If force OrElse Not _busy Then
            ' zerando campos
            StatusFlag.Start(New Control() {FilterTimerBox, GetAutoSearchTextBox})
            ' KindList is disabled and given a Tag while its three items are reloaded and index 0
            ' is selected. It is then enabled again with an empty Tag. SearchTypeList is refilled
            ' without this guard.
            KindList.Tag = StringResources.GetCachedString(1276651315)
            KindList.Enabled = False
            KindList.Items.Clear()
            KindList.Items.Add(StringResources.GetCachedString(1275733914))
            KindList.Items.Add(StringResources.GetCachedString(1276824844))
            KindList.Items.Add(StringResources.GetCachedString(1275733993))
            KindList.SelectedIndex = 0
            KindList.Enabled = True
            KindList.Tag = String.Empty
            SearchTypeList.Items.Clear()
            SearchTypeList.Items.Add(StringResources.GetCachedString(1275733954))
            SearchTypeList.Items.Add(StringResources.GetCachedString(1275733969))
            SearchTypeList.Items.Add(StringResources.GetCachedString(1275733811))
            SearchTypeList.SelectedIndex = 0
            ItemsGrid.AllowMenus = True
            ' The menu keys passed here as second arguments are the same cached strings that
            ' HandleGridSearchText matches.
            ItemsGrid.AddMenu(StringResources.GetCachedString(1277080472), StringResources.GetCachedString(1276646325), String.Empty)
            ItemsGrid.AddMenuSep()
            ItemsGrid.AddMenu(StringResources.GetCachedString(1275733777), StringResources.GetCachedString(1275733869), String.Empty)
            ' The six columns are indexed 0 to 5 in the order they are declared here. The handlers
            ' below write to TextMatrix columns 0, 2, 3 and 5.
            ItemsGrid.SetCol(StringResources.GetCachedString(1276843739), StringResources.GetCachedString(1276834912), NORRARA.Visual.TiposDados.TipoString, False, 0, True, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1276856772), String.Empty, NORRARA.Visual.TiposDados.TipoBool, True, 0, False, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276844944), NORRARA.Visual.TiposDados.TipoBool, True, 0, False, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(False, True), NORRARA.Visual.TiposDados.TipoMoney, False, 0, False, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1277018355), New String("@"c, 50) & StringResources.GetCachedString(1276641638), NORRARA.Visual.TiposDados.TipoString, False, 0, True, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1276639102), String.Empty, NORRARA.Visual.TiposDados.TipoFormula, False, 0, False, Nothing, False)
            ItemsGrid.AllowInsertRemoveRows = True
            ' Configura gives each box its data type, its search button and its link label.
            ' GetAutoSearchTextBox, FilterTimerBox and DetailDescriptionBox also get
            ' AtivaTimer(500).
            GetAutoSearchTextBox.Configura(NORRARA.Visual.TiposDados.TipoInteger, GetAdvancedQuickSearchButton, Nothing, 0, False)
            GetAutoSearchTextBox.AtivaTimer(500)
            FilterTimerBox.Configura(NORRARA.Visual.TiposDados.TipoInteger, ExtraSearchButton, FilterTimerLink, 0, False)
            FilterTimerBox.AtivaTimer(500)
            FilterNameBox.Configura(NORRARA.Visual.TiposDados.TipoString, FilterSearchButton, GetTertiaryLinkLabel, 0, False)
            SearchFilterBox.Configura(NORRARA.Visual.TiposDados.TipoString, SearchFilterButton, GetSecondaryLinkLabel, 0, False)
            LinkFilterBox.Configura(NORRARA.Visual.TiposDados.TipoInteger, LinkQuickButton, OpenLink, 0, False)
            LinkedCodeText.Configura(NORRARA.Visual.TiposDados.TipoInteger, LinkedCodeButton, ClearLink, 0, False)
            FilterCodeText.Configura(NORRARA.Visual.TiposDados.TipoInteger, FilterQuickButton, GetQuaternaryLinkLabel, 0, False)
            GetFilterTextBox.Configura(NORRARA.Visual.TiposDados.TipoInteger, QuickSearchFirst, GetPrimaryLinkLabel, 0, False)
            DetailDescriptionBox.Configura(NORRARA.Visual.TiposDados.TipoMoney, Nothing, Nothing, 0, False)
            DetailDescriptionBox.AtivaTimer(500)
            DetailDateBox.Configura(NORRARA.Visual.TiposDados.TipoMoney, Nothing, Nothing, 0, False)
            DetailNotesBox.Configura(NORRARA.Visual.TiposDados.TipoMoney, Nothing, Nothing, 0, False)
            GetSearchTextBox.Configura(NORRARA.Visual.TiposDados.TipoInteger, SearchTextButton, GetActionLinkLabel, 0, False)
            ' NewRecordClick runs last, so the first code is produced with FilterTimerBox as it
            ' stands after setup.
            FormStateHelpers.RestoreSelectedTab(MainTabs)
            NewRecordClick(Nothing, Nothing)
            _busy = True
        End If
    End Sub
    ''' <summary>
    ''' Validates a grid cell before it is edited. Rows below 0 are ignored. If the lookup dialog
    ''' returns False, cancel is set through ByRef so the caller can reject the edit.
    ''' </summary>
    Private Sub ValidateGridRowItem(ByVal row As Integer, ByVal col As Integer, ByRef cancel As Boolean)
        If row >= 0 Then
            Select Case col
                Case 1
                    'Descrição (string)
                    Dim it As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    ' The description picked in the lookup is written into grid column 0.
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), it, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                        ItemsGrid.TextMatrix(row, 0) = it.Text
                    Else
                        cancel = True
                    End If
                    it = Nothing
                Case 6
                    'Formula (funcao opcional)
                    Dim it As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    Dim itGrid As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    ' The lookup is filtered by the text in column 0, with its quotes doubled. It
                    ' receives a seven-slot array in which only slots 0 and 6 hold ItemText
                    ' objects, and the Text of slot 6 is then written into grid column 5.
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646400), New NORRARA.Visual.ItemText() {itGrid, Nothing, Nothing, Nothing, Nothing, Nothing, it}, StringResources.GetCachedString(1277022170) & Replace(ItemsGrid.TextMatrix(row, 0), "'", "''") & StringResources.GetCachedString(1276645316), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                        ItemsGrid.TextMatrix(row, 5) = it.Text
                    Else
                        cancel = True
                    End If
                    it = Nothing
                    itGrid = Nothing
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Runs after column 0 is edited: it looks up the new description and fills columns 3 and 2
    ''' from the result. When the result is 0 or less, both columns are blanked, so a description
    ''' with no match keeps no values from before.
    ''' </summary>
    Private Sub LoadGridRowDetails(ByVal row As Integer, ByVal col As Integer, ByVal cancel As Boolean) ' after edit row/col
        Dim rs As NORRARA.Dados.Recordset = Nothing
        If row >= 0 Then
            Select Case col
                Case 0 ' carrega codigo e tipo
                    Dim strDesc As String
                    strDesc = ItemsGrid.TextMatrix(row, 0)
                    Dim bd As NORRARA.Dados.BaseDadosX
                    bd = AppSession.GetDatabase()
                    ' The description is quoted with its apostrophes doubled, as in the other
                    ' filters. A return value above 0 is treated as a match, and both fields are
                    ' then read from rs.
                    If bd.TBExecutaSql(StringResources.GetCachedString(1275733828) & Replace(strDesc, "'", "''") & StringResources.GetCachedString(1276645316), rs, String.Empty, True, String.Empty, False) > 0 Then
                        ItemsGrid.TextMatrix(row, 3) = CStr(rs.Value(StringResources.GetCachedString(1276650351)))
                        ItemsGrid.TextMatrix(row, 2) = CStr(rs.Value(StringResources.GetCachedString(1276843879)))
                    Else
                        ItemsGrid.TextMatrix(row, 2) = String.Empty
                        ItemsGrid.TextMatrix(row, 3) = String.Empty
                    End If
                    rs = Nothing
            End Select
        End If
    End Sub
    ''' <summary>
    ''' menuKey is lowercased and trimmed before matching, so it matches only if the cached keys are
    ''' lowercase with no surrounding spaces. The first key copies the clicked row's column 0 into
    ''' ProductForm.PhoneBox. It does this only when the form opens and both row and col are 0 or
    ''' more.
    ''' </summary>
    Private Sub HandleGridSearchText(ByVal row As Integer, ByVal col As Integer, ByVal menuKey As String) ' before edit row/col
        Select Case LCase(Trim(menuKey))
            Case StringResources.GetCachedString(1276646325)
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, DialogResult.None) AndAlso (row >= 0 And col >= 0) Then
                    AppHost.AppSession.ProductForm.PhoneBox.Text = ItemsGrid.TextMatrix(row, 0)
                End If
            Case StringResources.GetCachedString(1275733869)
                OpenSelectionDialog(False)
        End Select
    End Sub
    ''' <summary>
    ''' Each link handler writes into the target form only when ShowOrActivateForm returns True.
    ''' </summary>
    Public Sub OpenFirstLookupLinkClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' executa select
        ' redireciona usuario com identificação de codigo e chegada para rotina indicada
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm3, False, False, True, True, StringResources.GetCachedString(1276646052), DialogMode.Normal, DialogResult.None) Then
            AppHost.AppSession.RecordEditorForm3.CodeTextBox.Text = FilterCodeText.Text
        End If
    End Sub
    Public Sub OpenFilteredLookupLinkClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' executa select
        ' redireciona usuario com identificação de codigo e chegada para rotina indicada
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm6, False, False, True, True, StringResources.GetCachedString(1276646775), DialogMode.Normal, DialogResult.None) Then
            AppHost.AppSession.RecordEditorForm6.GetCodeBox.Text = SearchFilterBox.Text
        End If
    End Sub
    ''' <summary>
    ''' This handler and OpenThirdLookupLinkClick both target CustomerForm2.CodeTextBox. This one
    ''' sends GetFilterTextBox's value and the other sends LinkFilterBox's value.
    ''' </summary>
    Public Sub OpenSecondLookupLinkClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' executa select
        ' redireciona usuario com identificação de codigo e chegada para rotina indicada
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.Normal, DialogResult.None) Then
            AppHost.AppSession.CustomerForm2.CodeTextBox.Text = GetFilterTextBox.Text
        End If
    End Sub
    Public Sub OpenThirdLookupLinkClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' executa select
        ' redireciona usuario com identificação de codigo e chegada para rotina indicada
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.Normal, DialogResult.None) Then
            AppHost.AppSession.CustomerForm2.CodeTextBox.Text = LinkFilterBox.Text
        End If
    End Sub
    Public Sub OpenFourthLookupLinkClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' executa select
        ' redireciona usuario com identificação de codigo e chegada para rotina indicada
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ConfigForm, False, False, True, True, StringResources.GetCachedString(1276646021), DialogMode.Normal, DialogResult.None) Then
            ' The ConfigForm link sends FilterTimerBox's value into NotesTimedTextBox.
            AppHost.AppSession.ConfigForm.NotesTimedTextBox.Text = FilterTimerBox.Text
        End If
    End Sub
    Public Sub OpenFifthLookupLinkClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' executa select
        ' redireciona usuario com identificação de codigo e chegada para rotina indicada
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, DialogResult.None) Then
            AppHost.AppSession.ProductForm.PhoneBox.Text = FilterNameBox.Text
        End If
    End Sub
    ''' <summary>
    ''' This overload takes no parameters and only calls RefreshDetails. Unlike the click handler of
    ''' the same name, it never calls TBMovimenta.
    ''' </summary>
    Private Sub RegisterMovementType0()
        RefreshDetails()
    End Sub
End Class
