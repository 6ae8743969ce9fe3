' Drives a record-selection window with navigation buttons, lookup dialogs, a period filter combo
' and a results grid. On load, the form registers itself in the main window list and calls
' Initialize. Initialize fills the filter combo from fixed entries and a query, defines every grid
' column and menu, binds the text boxes to their lookup buttons and links, and ends by requesting
' a fresh code through NewCode_Click. The _isClosing field lets Initialize run once per form
' instance unless a caller passes True. The navigation handlers all funnel into MoveRecord, which
' passes the reference box to the database movement routine.
Imports NORRARA.Visual

Partial Public NotInheritable Class SelectionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each of the four navigation handlers only picks a TiposMov value and defers to MoveRecord,
    ''' so any change to how records are moved belongs there.
    ''' </summary>
    Private Sub FirstRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MoveRecord(NORRARA.Dados.TiposMov.Primeiro)
    End Sub

    Private Sub PreviousRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MoveRecord(NORRARA.Dados.TiposMov.Anterior)
    End Sub

    Private Sub NextRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MoveRecord(NORRARA.Dados.TiposMov.Proximo)
    End Sub

    Private Sub LastRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MoveRecord(NORRARA.Dados.TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' The current reference number and the reference text box itself are handed to the database
    ''' routine together with the direction. The extra filter is built only when HasFullAccess
    ''' returns True; otherwise an empty filter is passed.
    ''' </summary>
    Private Sub MoveRecord(ByVal direction As NORRARA.Dados.TiposMov)
        Dim filter As String = String.Empty
        If AccessControl.HasFullAccess() Then
            ' The filter is a cached fragment followed directly by the logged user's id, with no
            ' separator added here.
            filter = StringResources.GetCachedString(1276146076) & AppSession.Session.Logger.GetUserId()
        End If
        ' Val reads the leading number from the text, so "" and "abc" give 0 and "12x" gives 12.
        ' CInt raises an OverflowException if that number lies outside the Integer range.
        AppSession.GetDatabase().TBMovimentaNumero(StringResources.GetCachedString(1276936124), CInt(Val(ReferenceTextBox.Text)), StringResources.GetCachedString(1276647699), ReferenceTextBox, direction, filter)
    End Sub

    ''' <summary>
    ''' Asks the database for a new code and puts it in the reference box, then focuses the box and
    ''' signals the main-field flag. Initialize calls this with Nothing for both arguments, which is
    ''' possible because neither argument is read.
    ''' </summary>
    Public Sub NewCode_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ReferenceTextBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1276647699), String.Empty, False, True, False, String.Empty, String.Empty)
        NORRARA.Visual.Forms.Foco(ReferenceTextBox, True, True)
        InfoFlag.Signal(NORRARA.Visual.InfoFlag.Flags.CampoPrincipal)
        ' The button tag is set only for the PlantaoMedico edition while BlockButton is checked.
        ' In every other case the existing tag is left unchanged.
        If AppSession.Session.FeatureFlags.GetEdition() = NORRARA.Licencas.Lorrania.EdicoesQuadatro.PlantaoMedico Then
            If BlockButton.Checked Then
                NewButton.Tag = StringResources.GetCachedString(1276146173)
            End If
        End If
    End Sub

    Private Sub CityLookup_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Each lookup handler opens the shared lookup dialog for one text box. The handlers differ
        ' only in the cached key and the target box, and they pass FieldSlot.None with empty
        ' extras.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), CityTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub ComplementLookup_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), ComplementTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub ReferenceLookup_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276647189), ReferenceTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub SelectionForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)

        ' Both buttons get the same image, loaded with the same key and index.
        ImageButton.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1277127616), 0)
        SearchButton.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1277127616), 0)

        ' The window list is updated here on load and again in FormClosed, with the same arguments
        ' each time.
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        ' Passing False means the body of Initialize runs only if _isClosing is still False, which
        ' is the case on a form's first load.
        Me.Initialize(False)

        ' The notice controls are shown or hidden as a group. The notice text is cleared only in
        ' the hidden case, so a value left from earlier cannot reach LoadNoticeValue while the box
        ' is invisible.
        If AccountingRules.IsFeatureEnabled2() Then
            FirstLink.Visible = True
            NoticeTextBox.Visible = True
            QuickSearchButton.Visible = True
            ValueTextBox.Visible = True
        Else
            FirstLink.Visible = False
            NoticeTextBox.Visible = False
            NoticeTextBox.Text = String.Empty
            QuickSearchButton.Visible = False
            ValueTextBox.Visible = False
        End If
    End Sub

    Private Sub NoticeLookup_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646155), NoticeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub LoadNoticeValue(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The notice text goes through Val and CStr before it is appended to the condition, so ""
        ' becomes "0" and " 12a" becomes "12". The read field lands in ValueTextBox.
        ValueTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276644309) & CStr(Val(NoticeTextBox.Text)), False)
    End Sub

    Public Sub RecordEditLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' The notice text is copied into the edit form only when ShowOrActivateForm reports
        ' success. A False result leaves that form's linked box untouched.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm7, False, False, True, True, StringResources.GetCachedString(1276646155), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            My.Forms.RecordEditForm7.LinkedTextBox.Text = NoticeTextBox.Text
        End If
    End Sub

    Private Sub SelectionForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        ' The form is disposed right after its entry in the window list is updated.
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' The am argument forces a rerun. Without it, the second and later calls do nothing, because
    ''' _isClosing is set to True at the end of the first run.
    ''' </summary>
    Public Sub Initialize(Optional ByVal am As Boolean = False)
        If am OrElse Not _isClosing Then
            InfoFlag.Start(ReferenceTextBox)

            PrintButton.PermiteImprimir(True)
            PrintPreviewButton.PermiteImprimir(True)

            Dim rs As NORRARA.Dados.Recordset
            Dim item As NORRARA.Visual.ItemText
            Dim isPrivileged As Boolean

            NORRARA.Visual.Forms.MontaListaColecao(EditionCombo, AccountingRules.GetSourceTables(), False, StringResources.GetCachedString(1276644933))

            ' CanEditPrice is True only when the stored parameter reads as exactly 1. A missing or
            ' non-numeric parameter gives 0, so it is False. The flag is read again when the grid
            ' columns are defined further down.
            CanEditPrice = Val(AppSession.Session.FieldValues.ReadParameter(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1277126667))) = 1

            ' The same feature flag that controls whether this tab is shown also decides, just
            ' below, whether the second grid gets its context menus.
            NORRARA.Visual.Forms.ExibeTab(MainTabControl, ThirdTabPage, AppSession.Session.FeatureFlags.IsSecondTabEnabled(), 4)

            If AppSession.Session.FeatureFlags.IsSecondTabEnabled() Then
                SecondGrid.AllowMenus = True
                SecondGrid.AddMenu(StringResources.GetCachedString(1276146126), StringResources.GetCachedString(1276145982), String.Empty)
                SecondGrid.AddMenuSep()
                SecondGrid.AddMenu(StringResources.GetCachedString(1276145927), StringResources.GetCachedString(1276146028), String.Empty)
                SecondGrid.AddMenu(StringResources.GetCachedString(1276146041), StringResources.GetCachedString(1276149376), String.Empty)
            End If

            FilterGroup.Visible = AccountingRules.IsSettingOneEnabled()
            ActiveCheckBox.Enabled = AccountingRules.IsSettingThreeEnabled()

            ' The combo stays disabled while it is rebuilt and is enabled again only after the
            ' initial selection has been applied.
            FilterComboBox.Enabled = False
            ' The first nine items are always added in this order, at indices 0 to 8. Items built
            ' from the query follow them, so the fixed indices never change.
            FilterComboBox.Items.Add(StringResources.GetCachedString(1277126759))
            FilterComboBox.Items.Add(StringResources.GetCachedString(1277126724))
            FilterComboBox.Items.Add(StringResources.GetCachedString(1277127082))
            FilterComboBox.Items.Add(StringResources.GetCachedString(1276993002) & AccountingRules.ReadConfiguredLabelD())
            FilterComboBox.Items.Add(StringResources.GetCachedString(1276993009) & AccountingRules.GetDefaultUnitCode())
            FilterComboBox.Items.Add(StringResources.GetCachedString(1276993020) & AccountingRules.GetDefaultUnitName())
            FilterComboBox.Items.Add(StringResources.GetCachedString(1276992971) & AccountingRules.ReadConfiguredLabelA())
            FilterComboBox.Items.Add(StringResources.GetCachedString(1276992982) & AccountingRules.ReadConfiguredLabelB())
            FilterComboBox.Items.Add(StringResources.GetCachedString(1276992989) & AccountingRules.ReadConfiguredLabelC())

            rs = Nothing
            ' The query rows are added only when TBExecutaSql returns more than zero. In that case
            ' a heading item comes first, then one ItemText per row. With no rows, the combo holds
            ' only the nine fixed entries.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277127043), rs, String.Empty, True, String.Empty, False) > 0 Then
                FilterComboBox.Items.Add(StringResources.GetCachedString(1277127105))
                While Not rs.EOF
                    item = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    ' Each item's text is the code passed through Val, then a separator, then the
                    ' description column. ItemData keeps only the normalized code, so a stored
                    ' code of "007" is shown and kept as "7".
                    item.Text = CStr(Val(rs.Value(StringResources.GetCachedString(1276647699)))) & StringResources.GetCachedString(1276641789) & rs.Value(StringResources.GetCachedString(1276650351))
                    item.ItemData = CStr(Val(rs.Value(StringResources.GetCachedString(1276647699))))
                    FilterComboBox.Items.Add(item)
                    rs.MoveNext()
                End While
            End If
            rs = Nothing
            ' Index 3 is the fourth fixed item, the one built from ReadConfiguredLabelD. The
            ' change handler is then called directly so the filter logic runs for this default
            ' even while the combo is disabled.
            FilterComboBox.SelectedIndex = 3
            OnPeriodComboChanged(FilterComboBox, New EventArgs())
            FilterComboBox.Enabled = True

            ' IsReady stays False while menus and columns are defined and is set back to True only
            ' after every column and visibility rule has been applied.
            ResultsGrid.IsReady = False
            ResultsGrid.AllowMenus = True
            ResultsGrid.AddMenu(StringResources.GetCachedString(1277080472), StringResources.GetCachedString(1276646325), String.Empty)
            ResultsGrid.AddMenu(StringResources.GetCachedString(1277130368), StringResources.GetCachedString(1276646001), String.Empty)
            ResultsGrid.AddMenu(StringResources.GetCachedString(1276124925), StringResources.GetCachedString(1276653831), String.Empty)
            ResultsGrid.AddMenu(StringResources.GetCachedString(1277130483), StringResources.GetCachedString(1276673354), String.Empty)
            ResultsGrid.AddMenuSep()
            ResultsGrid.AddMenu(StringResources.GetCachedString(1276149398), StringResources.GetCachedString(1276149444), String.Empty)
            ResultsGrid.AddMenuSep()
            ResultsGrid.AddMenu(StringResources.GetCachedString(1276149463), StringResources.GetCachedString(1276149306), String.Empty)
            ' The expense menu entries are added only when expenses are enabled. Within that
            ' block, the last entry is added only for the Coordenador role.
            If AppSession.Session.FeatureFlags.IsExpensesEnabled() Then
                ResultsGrid.AddMenuSep()
                ResultsGrid.AddMenu(StringResources.GetCachedString(1276149257), StringResources.GetCachedString(1276646869), String.Empty)
                ResultsGrid.AddMenu(StringResources.GetCachedString(1276149366), StringResources.GetCachedString(1276149329), String.Empty)
                If AppSession.Session.Logger.GetUserRole() = UserRole.Coordenador Then
                    ResultsGrid.AddMenu(StringResources.GetCachedString(1276149343), StringResources.GetCachedString(1276149662), String.Empty)
                End If
            End If

            ' Columns are created by position, so their order here fixes the indices used later
            ' with ColVisible. Inserting or moving a SetCol call shifts those indices.
            ResultsGrid.SetCol(StringResources.GetCachedString(1276847158), StringResources.GetCachedString(1276834912), TiposDados.Data, False, 0, True, Nothing, False)
            ' New String("@"c, 60) builds a run of 60 '@' characters that is placed in front of
            ' the shared suffix, and the 40 and 20 variants below work the same way.
            ResultsGrid.SetCol(StringResources.GetCachedString(1277130340), New String("@"c, 60) & StringResources.GetCachedString(1276641638), TiposDados.Texto, False, 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1276648922), New String("@"c, 40) & StringResources.GetCachedString(1276641638), TiposDados.Texto, False, 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276844944), TiposDados.Texto, False, 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(True, True), TiposDados.Numerico_2, False, 0, False, Nothing, False)
            ' The boolean in this position takes CanEditPrice for this column. Other columns pass
            ' a fixed value, the permission 3 check, or Not isPrivileged in the same place.
            ResultsGrid.SetCol(StringResources.GetCachedString(1277130315), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedQuantityText(True, True), TiposDados.Numerico_2, CanEditPrice, 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1277130332), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedQuantityText(True, True), TiposDados.Numerico_2, False, 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1276849884), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numerico_2, True, 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1277103812), StringResources.GetCachedString(1277018343) & ReportHelper.BuildRuleText(True), TiposDados.Numerico_2, False, 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1277130675), String.Empty, TiposDados.Coringa, False, 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1277130631), StringResources.GetCachedString(1276827914), TiposDados.Numerico_2, AppSession.Session.Logger.HasPermission(3), 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1276821868), New String("@"c, 20) & StringResources.GetCachedString(1276641638), TiposDados.Texto, True, 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1276133158), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(True, True), TiposDados.Numerico_2, True, 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1276133170), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(True, True), TiposDados.Numerico_2, True, 0, False, Nothing, False)
            ' StrDup repeats only the first character of the cached string, 20 times, before the
            ' suffix is appended.
            ResultsGrid.SetCol(StringResources.GetCachedString(1276832220), StrDup(20, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638), TiposDados.Texto, True, 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1276644508), New String("@"c, 20) & StringResources.GetCachedString(1276641638), TiposDados.Texto, True, 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1277130644), StringResources.GetCachedString(1276680976), TiposDados.Hora, False, 0, True, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1276924842), StringResources.GetCachedString(1277035345), TiposDados.Numerico_0, False, 0, True, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1277094902), StringResources.GetCachedString(1277018343), TiposDados.Numerico_0, False, 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1276672639), String.Empty, TiposDados.Texto, True, 0, True, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1276911068), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1277080341), StringResources.GetCachedString(1277035345), TiposDados.Numerico_0, False, 0, True, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1276149749), StringResources.GetCachedString(1277035345), TiposDados.Numerico_0, True, 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1276149710), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1276145889), StringResources.GetCachedString(1276834912), TiposDados.Data, False, 0, True, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1276149724), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1276149561), StringResources.GetCachedString(1276844944), TiposDados.Texto, True, 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1276149514), StringResources.GetCachedString(1276149530), TiposDados.Numerico_0, False, 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1276149607), StringResources.GetCachedString(1276149530), TiposDados.Numerico_0, False, 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1276149617), New String("@"c, 20) & StringResources.GetCachedString(1276641638), TiposDados.Data, False, 0, False, Nothing, False)
            ResultsGrid.SetCol(StringResources.GetCachedString(1276149575), New String("@"c, 20) & StringResources.GetCachedString(1276641638), TiposDados.Data, False, 0, False, Nothing, False)

            ' isPrivileged is True only for administrators. It is used once, inverted, in the
            ' SetCol call below.
            isPrivileged = False
            If AppSession.Session.Logger.IsAdministrator() Then
                isPrivileged = True
            End If

            ResultsGrid.SetCol(StringResources.GetCachedString(1276149593), StringResources.GetCachedString(1276149530), TiposDados.Numerico_0, Not isPrivileged, 0, False, Nothing, False)

            ' Columns 24 to 28 are hidden together when expenses are disabled. When expenses are
            ' enabled, they keep whatever visibility SetCol gave them.
            If Not AppSession.Session.FeatureFlags.IsExpensesEnabled() Then
                ResultsGrid.ColVisible(24) = False
                ResultsGrid.ColVisible(25) = False
                ResultsGrid.ColVisible(26) = False
                ResultsGrid.ColVisible(27) = False
                ResultsGrid.ColVisible(28) = False
            End If

            ' Both conditions must hold for column 37 to be shown: an edition at or above
            ' Terapeutica, and the stored parameter reading exactly 1. The Else branch hides it
            ' explicitly, so a rerun through Initialize(True) also switches it off again.
            If AppSession.Session.FeatureFlags.GetEdition() >= NORRARA.Licencas.Lorrania.EdicoesQuadatro.Terapeutica AndAlso Val(AppSession.Session.FieldValues.ReadParameter(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276135964))) = 1 Then
                ResultsGrid.ColVisible(37) = True
            Else
                ResultsGrid.ColVisible(37) = False
            End If

            ResultsGrid.AllowInsertRemoveRows = True
            ResultsGrid.IsReady = True

            ' Selecting the first tab before the restore gives a defined starting tab if the
            ' helper has no stored tab to apply.
            MainTabControl.SelectedIndex = 0
            FormStateHelpers.RestoreSelectedTab(MainTabControl)

            ' Each Configura call binds a box to a data type and, where given, to its lookup
            ' button and link label. Only some boxes also get AtivaTimer(500).
            ReferenceTextBox.Configura(TiposDados.Numerico_0, StateLookupButton, Nothing, 0, False)
            ReferenceTextBox.AtivaTimer(500)

            NameTextBox.Configura(TiposDados.Data, Nothing, Nothing, 0, False)

            ComplementTextBox.Configura(TiposDados.Numerico_0, NeighborhoodLookupButton, ThirdLinkLabel, 0, False)
            ComplementTextBox.AtivaTimer(500)

            CityTextBox.Configura(TiposDados.Numerico_0, CityLookupButton, FourthLinkLabel, 0, False)
            DistrictTextBox.Configura(TiposDados.Numerico_0, SecondaryLookupButton, CityLinkLabel, 0, False)
            SecondEditedTextBox.Configura(TiposDados.Numerico_0, SecondActionButton, SecondLinkLabel, 0, False)
            CountryTextBox.Configura(TiposDados.Texto, TertiaryLookupButton, NeighborhoodLinkLabel, 0, False)
            DetailTextBox.Configura(TiposDados.Numerico_0, DetailLookupButton, FirstLinkLabel, 0, False)
            FirstAmountTextBox.Configura(TiposDados.Numerico_2, Nothing, Nothing, 0, False)
            ThirdEditedTextBox.Configura(TiposDados.Numerico_2, Nothing, Nothing, 0, False)
            SecondAmountTextBox.Configura(TiposDados.Numerico_2, Nothing, Nothing, 0, False)
            ThirdAmountTextBox.Configura(TiposDados.Numerico_2, Nothing, Nothing, 0, False)
            TwelfthEditedTextBox.Configura(TiposDados.Numerico_2, Nothing, Nothing, 0, False)
            ExtraTextBox.Configura(TiposDados.Coringa, Nothing, Nothing, 0, False)

            QuickSearchBox.Configura(TiposDados.Numerico_2, Nothing, Nothing, 0, False)
            QuickSearchBox.AtivaTimer(500)

            FileTextBox.Configura(TiposDados.Numerico_2, Nothing, Nothing, 0, False)
            FileTextBox.AtivaTimer(500)

            IbgeCodeTextBox.Configura(TiposDados.Texto, PrimaryLookupButton, Nothing, 0, False)
            ' NoticeTextBox is bound to QuickSearchButton and FirstLink, the same controls that
            ' Load shows and hides together with it.
            NoticeTextBox.Configura(TiposDados.Numerico_0, QuickSearchButton, FirstLink, 0, False)
            RemarksTextBox.Configura(TiposDados.Numerico_0, Nothing, RemarksLinkLabel, 0, False)

            ' The remarks controls are visible only when the module check passes and the stored
            ' parameter reads exactly 1. Otherwise they are hidden explicitly.
            If AppSession.Session.FeatureFlags.IsModuleEnabled(False, True) AndAlso Val(AppSession.Session.FieldValues.ReadParameter(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276657206))) = 1 Then
                RemarksLinkLabel.Visible = True
                RemarksTextBox.Visible = True
            Else
                RemarksLinkLabel.Visible = False
                RemarksTextBox.Visible = False
            End If

            ' A new code is requested before _isClosing is set, so every completed initialization
            ' leaves a fresh code in the reference box.
            NewCode_Click(Nothing, Nothing)
            _isClosing = True
        End If
    End Sub

    Private Sub SecondGrid_MenuSelected(ByVal row As Integer, ByVal col As Integer)
        ' The row and col parameters are ignored, and the grid's current Row and Col are used
        ' instead. The key passed here is the same one given to the first SecondGrid menu entry in
        ' Initialize.
        RunSelectionDialog(SecondGrid.Row, SecondGrid.Col, StringResources.GetCachedString(1276145982))
    End Sub

End Class
