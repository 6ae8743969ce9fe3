' Edits one record whose key is held in three text boxes: description, notes and a numeric search
' value. Navigation buttons and the quick-search dialog rewrite those key boxes through the
' database helper. LoadRecord then reads the matching row into the other controls and both grids,
' or clears them when no row matches. While the _isInitialized flag is True, LoadRecord returns
' without doing anything, so the key boxes can change mid-move without a reload. Initialize builds
' the grids, tabs and field bindings once per form instance unless forced, then starts a new
' record.
Imports NORRARA.Dados
Imports NORRARA.Visual

Partial Public NotInheritable Class RecordForm6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Guards Initialize. It is set True only at the end of a complete setup run, so later calls
    ''' skip setup unless force is passed. If setup throws before the end, the flag stays False and
    ''' the next call runs setup again.
    ''' </summary>
    Private _isInitialized2 As Boolean

    ''' <summary>
    ''' Doubles every single quote so a text box value can sit inside a quoted SQL literal; for
    ''' example O'Neil becomes O''Neil. Numeric key parts are passed through Val instead, which
    ''' gives 0 for empty or non-numeric text.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' The four navigation handlers differ only in the TiposMov value they pass to MoveRecord.
    ''' </summary>
    Private Sub OnFirstClick(ByVal sender As Object, ByVal e As System.EventArgs)
        MoveRecord(TiposMov.Primeiro)
    End Sub
    Private Sub OnPreviousClick(ByVal sender As Object, ByVal e As System.EventArgs)
        MoveRecord(TiposMov.Anterior)
    End Sub
    Private Sub OnNextClick(ByVal sender As Object, ByVal e As System.EventArgs)
        MoveRecord(TiposMov.Proximo)
    End Sub
    Private Sub OnLastClick(ByVal sender As Object, ByVal e As System.EventArgs)
        MoveRecord(TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' The move filter is built from the key boxes as they are before the move. TBMovimenta then
    ''' writes the new key values back into the boxes it is given.
    ''' </summary>
    Private Sub MoveRecord(ByVal moveType As TiposMov)
        ' Holding the flag True makes any LoadRecord call triggered while TBMovimenta rewrites the
        ' key boxes return at once, so the record is loaded only once after the move.
        _isInitialized = True
        ' The three cached field names pair by position with the text box array, which is ordered
        ' Notes, Search, Description, so both arrays must be reordered together. The last argument
        ' is an empty string when NotesTextBox is blank or whitespace; otherwise it wraps the
        ' escaped notes text.
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276710652), StringResources.GetCachedString(1277026663) & SqlText(DescriptionTextBox.Text) & StringResources.GetCachedString(1277094009) & SqlText(NotesTextBox.Text) & StringResources.GetCachedString(1276645067) & Val(SearchTextBox.Text), New String() {StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276647699)}, New NORRARA.Visual.TextBox() {NotesTextBox, SearchTextBox, DescriptionTextBox}, moveType, StringResources.GetCachedString(1276532113), False, If(Trim(NotesTextBox.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276532218) & SqlText(NotesTextBox.Text) & StringResources.GetCachedString(1276645316)))
        _isInitialized = False
        ' LoadRecord must come after the flag is cleared; called while it is still True, it would
        ' return without loading.
        LoadRecord()
    End Sub

    ''' <summary>
    ''' Asks TBNovoCodigo for a new code, scoped by the escaped notes text and Val of the search
    ''' box, and puts the result in DescriptionTextBox. Initialize calls this directly with Nothing
    ''' arguments to start the form on a fresh record.
    ''' </summary>
    Public Sub NewRecord(ByVal sender As Object, ByVal e As System.EventArgs)
        DescriptionTextBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276710652), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276870961) & SqlText(NotesTextBox.Text) & StringResources.GetCachedString(1276645067) & Val(SearchTextBox.Text), False, True, False, String.Empty, String.Empty)
        ' Val returns 0 for empty or non-numeric text, so focus goes to SearchTextBox whenever
        ' that box holds no nonzero number, and to the description otherwise.
        If Val(SearchTextBox.Text) = 0 Then
            NORRARA.Visual.Forms.Foco(SearchTextBox, True, True)
        Else
            NORRARA.Visual.Forms.Foco(DescriptionTextBox, True, True)
        End If
        StatusFlag.Signal(InfoFlag.Flags.Novo)
    End Sub

    ''' <summary>
    ''' Opens the shared lookup dialog bound to ContactEmailTextBox. The dialog's result is applied
    ''' by FormStateHelpers, not here. The other Lookup handlers below follow the same pattern for
    ''' one box each.
    ''' </summary>
    Private Sub LookupContactEmail(ByVal sender As Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643818), ContactEmailTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub LookupNotes(ByVal sender As Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646650), NotesTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub LookupSearch(ByVal sender As Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), SearchTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Unlike the single-field lookups, this dialog receives all three key boxes (Notes,
    ''' Description, Search), so the flag is held True while it may rewrite them.
    ''' </summary>
    Private Sub QuickSearch(ByVal sender As Object, ByVal e As System.EventArgs)
        _isInitialized = True
        ' The record is reloaded only when the dialog returns True. The flag is cleared on both
        ' paths; otherwise every later LoadRecord call would be blocked.
        If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643702), New NORRARA.Visual.TextBox() {NotesTextBox, DescriptionTextBox, SearchTextBox}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
            _isInitialized = False
            LoadRecord()
        Else
            _isInitialized = False
        End If
    End Sub

    ''' <summary>
    ''' Copies the notes key into the other form's code box only when ShowOrActivateForm returns
    ''' True. The Open…Record handlers below repeat this for their own fields and target forms.
    ''' </summary>
    Public Sub OpenNotesRecord(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm17, False, False, True, True, StringResources.GetCachedString(1276646650), DialogMode.Normal, DialogResult.None) Then
            My.Forms.RecordEditForm17.CodeBox.Text = NotesTextBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Initialize(False) is a no-op if this instance has already been set up, so loading again does
    ''' not rebuild menus or columns.
    ''' </summary>
    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        ClearButton.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1277127616), 0)
        My.Forms.MainForm.RegisterWindow(Text, Me.Name, False)
        Initialize(False)
    End Sub

    ''' <summary>
    ''' Calls RegisterWindow with the same arguments used on load, then disposes the form once it
    ''' has closed.
    ''' </summary>
    Private Sub FormClosedHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.RegisterWindow(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' With force False, setup runs only on the first call. With force True, it runs again, and
    ''' Items.Clear keeps the status combo from gaining duplicate entries.
    ''' </summary>
    Public Sub Initialize(Optional ByVal force As Boolean = False)
        If force OrElse Not _isInitialized2 Then
            StatusFlag.Start(NotesTextBox, DescriptionTextBox, SearchTextBox)
            PrintButton.PermiteImprimir(True)
            PrintPreviewButton.PermiteImprimir(True)
            ' The combo is disabled while its two fixed items are loaded and the first is
            ' selected, and is enabled again afterwards.
            StatusComboBox.Enabled = False
            StatusComboBox.Items.Clear()
            StatusComboBox.Items.Add(StringResources.GetCachedString(1276824889))
            StatusComboBox.Items.Add(StringResources.GetCachedString(1276921538))
            StatusComboBox.SelectedIndex = 0
            StatusComboBox.Enabled = True

            HistoryGrid.AllowMenus = True
            HistoryGrid.AddMenu(StringResources.GetCachedString(1276508514), StringResources.GetCachedString(1276643783), String.Empty)
            HistoryGrid.AddMenu(StringResources.GetCachedString(1276515594), StringResources.GetCachedString(1276643792), String.Empty)
            HistoryGrid.AddMenu(StringResources.GetCachedString(1276532002), StringResources.GetCachedString(1276531969), String.Empty)
            HistoryGrid.AddMenuSep()
            HistoryGrid.AddMenu(StringResources.GetCachedString(1276527128), StringResources.GetCachedString(1276527219), String.Empty)
            HistoryGrid.AddMenuSep()
            HistoryGrid.AddMenu(StringResources.GetCachedString(1276531985), StringResources.GetCachedString(1276532081), String.Empty)
            HistoryGrid.SetCol(StringResources.GetCachedString(1276527172), StringResources.GetCachedString(1276833962), TiposDados.Data, False, 0, False, Nothing, False)
            ' The format argument is 40 '@' characters followed by a cached suffix; the later
            ' lookup column uses 20 in the same way.
            HistoryGrid.SetCol(StringResources.GetCachedString(1276819533), New String("@"c, 40) & StringResources.GetCachedString(1276641638), TiposDados.Texto, False, 0, False, Nothing, False)
            HistoryGrid.SetCol(StringResources.GetCachedString(1276507442), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numero, False, 0, False, Nothing, False)
            ' This integer column and the matching ItemsGrid column pass True in the sixth
            ' argument, while all the others pass False.
            HistoryGrid.SetCol(StringResources.GetCachedString(1276870083), String.Empty, TiposDados.Inteiro, False, 0, True, Nothing, False)
            HistoryGrid.SetCol(StringResources.GetCachedString(1276527536), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            HistoryGrid.SetCol(StringResources.GetCachedString(1276527497), New String("@"c, 20) & StringResources.GetCachedString(1276641638), TiposDados.Pesquisa, False, 0, False, Nothing, False)
            HistoryGrid.AllowInsertRemoveRows = True
            Dim i As Integer
            ' A restricted session makes every history column read-only and blocks row insert and
            ' remove. The loop runs over columns 0 to Cols-1, so it must follow all SetCol calls
            ' to cover every column.
            If AppSession.Session.Logger.IsRestricted(0) Then
                For i = 0 To HistoryGrid.Cols - 1
                    HistoryGrid.ColReadOnly(i) = True
                Next
                HistoryGrid.AllowInsertRemoveRows = False
            End If

            ItemsGrid.AllowMenus = True
            ItemsGrid.AddMenu(StringResources.GetCachedString(1276532038), StringResources.GetCachedString(1276531379), String.Empty)
            ItemsGrid.SetCol(StringResources.GetCachedString(1276916672), StringResources.GetCachedString(1276844944), TiposDados.Pesquisa, False, 0, False, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1277094126), StringResources.GetCachedString(1276858993), TiposDados.Inteiro, False, 0, True, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1277052288), StringResources.GetCachedString(1276643175), TiposDados.Data, False, 0, False, Nothing, False)
            ItemsGrid.SetCol(StringResources.GetCachedString(1276527374), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numero, False, 0, False, Nothing, False)
            ItemsGrid.AllowInsertRemoveRows = True

            ' Each tab's visibility comes from a session feature flag. Index 0 is selected first,
            ' then RestoreSelectedTab may replace it.
            NORRARA.Visual.Forms.ExibeTab(TabControl, ContactTabPage, AppSession.Session.FeatureFlags.ShowContactTab(), 1)
            NORRARA.Visual.Forms.ExibeTab(TabControl, DataTab, AppSession.Session.FeatureFlags.ShowDataTab(True, True), 4)
            TabControl.SelectedIndex = 0
            FormStateHelpers.RestoreSelectedTab(TabControl)

            ' Configura binds each box to a data type and, where given, a lookup button and link
            ' label. The key boxes also get a 500 ms timer.
            NotesTextBox.Configura(TiposDados.Pesquisa, CityLookupButton, ThirdLink, 0, False)
            NotesTextBox.AtivaTimer(500)
            DescriptionTextBox.Configura(TiposDados.Pesquisa, QuickSearchButton, Nothing, 0, False)
            DescriptionTextBox.AtivaTimer(500)
            SearchTextBox.Configura(TiposDados.Inteiro, SearchKeyButton, SecondLink, 0, False)
            SearchTextBox.AtivaTimer(500)
            BalanceTextBox.Configura(TiposDados.Inteiro, BalanceSearchButton, StatementLinkLabel, 0, False)
            LimitTextBox.Configura(TiposDados.Numero, Nothing, Nothing, 0, False)
            NotesTextBox.AtivaTimer(500)
            DescriptionTextBox.AtivaTimer(500)
            SearchTextBox.AtivaTimer(500)
            EmailTextBox.Configura(TiposDados.Numero, Nothing, Nothing, 0, False)
            ContactNotesTextBox.Configura(TiposDados.Numero, Nothing, Nothing, 0, False)
            CodeTextBox.Configura(TiposDados.Inteiro, NameSearchButton, FirstLink, 0, False)
            ContactEmailTextBox.Configura(TiposDados.Inteiro, ContactLookupButton, ReportLinkLabel, 0, False)
            ContactNameTextBox.Configura(TiposDados.Inteiro, ContactSearchButton, HistoryLinkLabel, 0, False)

            ' The default notes value is read before NewRecord, because NewRecord scopes the new
            ' code by the notes text. _isInitialized2 is set last so that a failed setup is
            ' retried.
            NotesTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1277096139), False)
            NewRecord(Nothing, Nothing)
            _isInitialized2 = True
        End If
    End Sub

    Public Sub OpenContactEmailRecord(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm8, False, False, True, True, StringResources.GetCachedString(1276643818), DialogMode.Normal, DialogResult.None) Then
            My.Forms.RecordEditForm8.CodeTextBox.Text = ContactEmailTextBox.Text
        End If
    End Sub

    Public Sub OpenSearchRecord(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, DialogResult.None) Then
            My.Forms.RecordEditorForm5.CodeTextBox.Text = SearchTextBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Reads one column keyed by Val of ContactEmailTextBox, so a blank box looks up key 0.
    ''' </summary>
    Private Sub UpdateContactPhone(ByVal sender As Object, ByVal e As System.EventArgs)
        ContactPhoneTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & Val(ContactEmailTextBox.Text), False)
    End Sub

    ''' <summary>
    ''' Does nothing while a move or quick search holds _isInitialized, or while LockButton is
    ''' checked. Otherwise it disables the form and StatusFlag until both grids are filled.
    ''' </summary>
    Public Sub LoadRecord()
        Dim rec As Recordset = Nothing
        If Not _isInitialized AndAlso Not LockButton.Checked Then
            Me.Enabled = False
            StatusFlag.Disabled = True
            Dim db As BaseDadosX = AppSession.GetDatabase()
            Dim sql As String = StringResources.GetCachedString(1276531389) & SqlText(DescriptionTextBox.Text) & StringResources.GetCachedString(1276531445) & SqlText(NotesTextBox.Text) & StringResources.GetCachedString(1276531404) & Val(SearchTextBox.Text)
            Dim errors As String = String.Empty
            Dim database As BaseDadosX
            ' A row count above zero fills the controls from the returned record. Any other result
            ' takes the clearing branch and marks the form as adding a new record.
            If db.TBExecutaSql(sql, rec, errors, True, String.Empty, False) > 0 Then
                CodeTextBox.Text = CStr(rec.Value(StringResources.GetCachedString(1276868179)))
                StartDatePicker.Value = rec.ValueDate(StringResources.GetCachedString(1276822729))
                EndDatePicker.Value = rec.ValueDate(StringResources.GetCachedString(1276867942))
                CodeTextBox2.Text = CStr(rec.Value(StringResources.GetCachedString(1276650351)))
                SecondaryTextBox.Text = CStr(rec.Value(StringResources.GetCachedString(1276644303)))
                EmailTextBox.Text = ReportHelper.FormatTwoDecimals(CStr(rec.Value(StringResources.GetCachedString(1276651479))), String.Empty)
                ContactNotesTextBox.Text = ReportHelper.FormatTwoDecimals(CStr(rec.Value(StringResources.GetCachedString(1276848453))), String.Empty)
                ContactEmailTextBox.Text = CStr(rec.Value(StringResources.GetCachedString(1276870051)))
                ContactNameTextBox.Text = CStr(rec.Value(StringResources.GetCachedString(1276821836)))
                ' Flag columns become checked for any nonzero numeric value. The balance goes
                ' through Val, so non-numeric data shows as "0".
                NewsletterCheckBox.Checked = Val(rec.Value(StringResources.GetCachedString(1276531794))) <> 0
                ActiveCheckBox.Checked = Val(rec.Value(StringResources.GetCachedString(1276122800))) <> 0
                BalanceTextBox.Text = CStr(Val(rec.Value(StringResources.GetCachedString(1276682506))))
                LimitTextBox.Text = ReportHelper.FormatTwoDecimals(CStr(rec.Value(StringResources.GetCachedString(1276878762))), String.Empty)
                ' Selects the combo item matching the stored number's text; -1 is passed as the
                ' last argument.
                StatusComboBox.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusComboBox, CStr(Val(rec.Value(StringResources.GetCachedString(1277162003)))), True, True, -1)
                ExpiryDatePicker.Value = rec.ValueDate(StringResources.GetCachedString(1277162090))
                database = AppSession.GetDatabase()
                ' The items grid is filled from a query on all three keys. The same database
                ' object is handed back to AppSession afterwards, a pattern the history query
                ' repeats.
                ItemsGrid.AddSql(database, StringResources.GetCachedString(1276531237) & Val(SearchTextBox.Text) & StringResources.GetCachedString(1276531274) & SqlText(DescriptionTextBox.Text) & StringResources.GetCachedString(1277155666) & SqlText(NotesTextBox.Text) & StringResources.GetCachedString(1276526672), False, True, False)
                AppSession.SetDatabase(database)
                ResetInputs(False)
                StatusFlag.Signal(InfoFlag.Flags.Alterando)
            Else
                CodeTextBox.Text = String.Empty
                StartDatePicker.Value = Today
                EndDatePicker.Value = Today
                CodeTextBox2.Text = String.Empty
                SecondaryTextBox.Text = String.Empty
                ContactEmailTextBox.Text = String.Empty
                EmailTextBox.Text = String.Empty
                ContactNotesTextBox.Text = String.Empty
                ' Runs after ContactEmailTextBox is cleared, so defaults read for the search key
                ' can refill Code and ContactEmail when no stored row exists.
                LoadSearchDefaults()
                ItemsGrid.ClearRows()
                ContactNameTextBox.Text = String.Empty
                NewsletterCheckBox.Checked = False
                ActiveCheckBox.Checked = False
                BalanceTextBox.Text = String.Empty
                LimitTextBox.Text = String.Empty
                StatusComboBox.SelectedIndex = 0
                ExpiryDatePicker.Value = #1/1/1753#
                ResetInputs(False)
                StatusFlag.Signal(InfoFlag.Flags.Incluindo)
            End If
            ' The status label and history grid are refreshed in both branches, whether or not a
            ' row was found.
            UpdateStatusLabel()
            database = AppSession.GetDatabase()
            ' The history query joins the escaped text keys, Val of the search box, and the
            ' literal 2 between cached fragments.
            HistoryGrid.AddSql(database, StringResources.GetCachedString(1276531294) & SqlText(DescriptionTextBox.Text) & StringResources.GetCachedString(1276879808) & SqlText(NotesTextBox.Text) & StringResources.GetCachedString(1276531523) & Val(SearchTextBox.Text) & StringResources.GetCachedString(1276881818) & 2 & StringResources.GetCachedString(1276530853), False, True, False)
            AppSession.SetDatabase(database)
            ' Sets the current row only when the grid has rows, so an empty result is left
            ' unpositioned.
            If HistoryGrid.Rows > 0 Then HistoryGrid.Row = 0
            Me.Enabled = True
            StatusFlag.Disabled = False
        End If
    End Sub

    ''' <summary>
    ''' The count comes back as text and is converted with Val and then CShort. Non-numeric text
    ''' gives 0, and a value above 32767 raises an overflow in CShort.
    ''' </summary>
    Private Sub UpdateStatusLabel()
        Dim count As Short = CShort(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277138296), StringResources.GetCachedString(1276710652), StringResources.GetCachedString(1276870961) & SqlText(Trim(NotesTextBox.Text)) & StringResources.GetCachedString(1276881382) & SqlText(DescriptionTextBox.Text) & StringResources.GetCachedString(1276645067) & Val(SearchTextBox.Text), False)))
        If count > 0 Then
            ' For example, a count of 3 gives prefix, 3, middle text and the plural suffix. A
            ' count of 1 omits the suffix, and a count of 0 uses the fixed texts in the Else
            ' branch.
            StatusLabel.Text = StringResources.GetCachedString(1277138256) & count & StringResources.GetCachedString(1277138696) & If(count > 1, StringResources.GetCachedString(1277138711), String.Empty)
            HelpTooltip.SetToolTip(StatusLabel, StringResources.GetCachedString(1276517727) & count & StringResources.GetCachedString(1277138696) & If(count > 1, StringResources.GetCachedString(1277138711), String.Empty))
        Else
            StatusLabel.Text = StringResources.GetCachedString(1277137544)
            HelpTooltip.SetToolTip(StatusLabel, StringResources.GetCachedString(1276516993))
        End If
    End Sub

    ''' <summary>
    ''' Simply delegates to LoadRecord, so the same flag and LockButton guards apply. RequeryRecord
    ''' below delegates here in turn.
    ''' </summary>
    Private Sub RefreshRecord()
        LoadRecord()
    End Sub

    ''' <summary>
    ''' Reads one column keyed by the escaped notes text and places it in ZipTextBox.
    ''' </summary>
    Private Sub UpdateZip(ByVal sender As Object, ByVal e As System.EventArgs)
        ZipTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & SqlText(NotesTextBox.Text) & StringResources.GetCachedString(1276645316), False)
    End Sub

    Private Sub RequeryRecord()
        RefreshRecord()
    End Sub

    ''' <summary>
    ''' Fills the address from the search key, then applies the search-based defaults for Code and
    ''' ContactEmail.
    ''' </summary>
    Private Sub UpdateAddress(ByVal sender As Object, ByVal e As System.EventArgs)
        AddressTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(SearchTextBox.Text), False)
        LoadSearchDefaults()
    End Sub

    ''' <summary>
    ''' Acts only when no row exists yet for the current three keys, so a stored record's Code and
    ''' ContactEmail are never overwritten here.
    ''' </summary>
    Private Sub LoadSearchDefaults()
        Dim rec As Recordset = Nothing
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276710652), StringResources.GetCachedString(1277026663) & SqlText(DescriptionTextBox.Text) & StringResources.GetCachedString(1277094009) & SqlText(NotesTextBox.Text) & StringResources.GetCachedString(1276645067) & Val(SearchTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
            Dim db As BaseDadosX = AppSession.GetDatabase()
            Dim sql As String = StringResources.GetCachedString(1276530916) & Val(SearchTextBox.Text)
            Dim errors As String = String.Empty
            ' Defaults are read by the numeric search key alone. The two boxes are changed only
            ' when that query returns at least one row.
            If db.TBExecutaSql(sql, rec, errors, True, String.Empty, False) > 0 Then
                CodeTextBox.Text = CStr(rec.Value(StringResources.GetCachedString(1276868179)))
                ContactEmailTextBox.Text = CStr(rec.Value(StringResources.GetCachedString(1276870051)))
            End If
            rec = Nothing
        End If
    End Sub

    Private Sub LookupContactName(ByVal sender As Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646083), ContactNameTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Reads one column keyed by Val of ContactNameTextBox into ContactTextBox; a blank box looks
    ''' up key 0.
    ''' </summary>
    Private Sub UpdateContactText(ByVal sender As Object, ByVal e As System.EventArgs)
        ContactTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276676040), StringResources.GetCachedString(1276644309) & Val(ContactNameTextBox.Text), False)
    End Sub

    Public Sub OpenContactNameRecord(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditor, False, False, True, True, StringResources.GetCachedString(1276646083), DialogMode.Normal, DialogResult.None) Then
            My.Forms.RecordEditor.PrimaryCodeBox.Text = ContactNameTextBox.Text
        End If
    End Sub

    Private Sub LookupCode(ByVal sender As Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643678), CodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Public Sub OpenCodeRecord(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CategoryLookupForm, False, False, True, True, StringResources.GetCachedString(1276643678), DialogMode.Normal, DialogResult.None) Then
            My.Forms.CategoryLookupForm.CodeTextBox.Text = CodeTextBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Fills NameTextBox from Val of CodeTextBox, then calls SetPeriodTitle after the name has been
    ''' updated.
    ''' </summary>
    Private Sub UpdateName(ByVal sender As Object, ByVal e As System.EventArgs)
        NameTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) & Val(CodeTextBox.Text), False)
        SetPeriodTitle()
    End Sub

End Class
