' Sets up a record-maintenance form once and then keeps some of its controls shown or hidden as
' the user's input changes. Initialize fills every selection list with strings from
' StringResources, gives each input box a data type through Configura, and shows or hides the
' fiscal controls from two feature checks. It then selects the first or restored tab and calls
' NewCode, so the form opens already reset. The _isInitialized field makes later calls do nothing
' unless force is passed. Separate handlers show or hide a paired box and label whenever the text
' of one of the address-type boxes changes.
Imports NORRARA

Partial Public NotInheritable Class RecordMaintenanceForm4
    Inherits System.Windows.Forms.Form

#Region "INICIALIZAÇÃO"

    ''' <summary>
    ''' Set to True only as the last step of Initialize. If any step throws before that, the flag
    ''' stays False and the next call runs the whole setup again.
    ''' </summary>
    Private _isInitialized As Boolean

    ''' <summary>
    ''' With force False, only the first call does any work. With force True, every list is rebuilt
    ''' and every control is set up again. Each list is cleared before it is filled, so a second
    ''' forced call still leaves, for example, five entries in the scope list, not ten.
    ''' </summary>
    Public Sub Initialize(Optional force As Boolean = False)
        If force OrElse Not _isInitialized Then
            ' Runs before any other setup step and is handed the two number boxes that get their
            ' Configura setup further down.
            GetInfoFlag.Start(NumberFromBox, NumberToBox)

            ' Five scope entries. Setting index 0 afterwards makes the first entry the default
            ' each time Initialize runs.
            ScopeComboBox.Items.Clear()
            ScopeComboBox.Items.Add(StringResources.GetCachedString(1277088897))
            ScopeComboBox.Items.Add(StringResources.GetCachedString(1277089003))
            ScopeComboBox.Items.Add(StringResources.GetCachedString(1277088986))
            ScopeComboBox.Items.Add(StringResources.GetCachedString(1277088781))
            ScopeComboBox.Items.Add(StringResources.GetCachedString(1277088835))
            ScopeComboBox.SelectedIndex = 0

            ' The check box is shown only when the session's feature flag reports enabled.
            ' Otherwise it stays in the form but hidden.
            GetCheckBoxActive.Visible = AppSession.Session.FeatureFlags.IsEnabled()
            ' The fiscal options panel shows only when the fiscal feature is on and its sub-mode
            ' is off. For example, feature on and sub-mode on gives False.
            FiscalOptionsPanel.Visible = FiscalItemRules.IsFeatureEnabled() AndAlso Not FiscalItemRules.IsSubModeEnabled()

            ' Each entry starts with its digit as text, followed by a cached string. The digits
            ' run 0 through 7 and then 9, so index 8 holds the entry that begins with "9". Index
            ' and leading digit agree for indexes 0 to 7 only.
            DigitsComboBox.Items.Clear()
            DigitsComboBox.Items.Add(CStr(0) + StringResources.GetCachedString(1277089187))
            DigitsComboBox.Items.Add(CStr(1) + StringResources.GetCachedString(1277089203))
            DigitsComboBox.Items.Add(CStr(2) + StringResources.GetCachedString(1277089178))
            DigitsComboBox.Items.Add(CStr(3) + StringResources.GetCachedString(1277089259))
            DigitsComboBox.Items.Add(CStr(4) + StringResources.GetCachedString(1277089279))
            DigitsComboBox.Items.Add(CStr(5) + StringResources.GetCachedString(1277089234))
            DigitsComboBox.Items.Add(CStr(6) + StringResources.GetCachedString(1277089062))
            DigitsComboBox.Items.Add(CStr(7) + StringResources.GetCachedString(1277089033))
            DigitsComboBox.Items.Add(CStr(9) + StringResources.GetCachedString(1277089090))
            DigitsComboBox.SelectedIndex = 0

            ' The box is disabled while its fourteen entries are replaced and the first one
            ' selected, then re-enabled. It therefore ends enabled whatever state it had before
            ' the call.
            FirstStatusComboBox.Enabled = False
            FirstStatusComboBox.Items.Clear()
            FirstStatusComboBox.Items.Add(StringResources.GetCachedString(1277088425))
            FirstStatusComboBox.Items.Add(StringResources.GetCachedString(1277088411))
            FirstStatusComboBox.Items.Add(StringResources.GetCachedString(1277088458))
            FirstStatusComboBox.Items.Add(StringResources.GetCachedString(1277088288))
            FirstStatusComboBox.Items.Add(StringResources.GetCachedString(1277088257))
            FirstStatusComboBox.Items.Add(StringResources.GetCachedString(1277088286))
            FirstStatusComboBox.Items.Add(StringResources.GetCachedString(1277088383))
            FirstStatusComboBox.Items.Add(StringResources.GetCachedString(1277088346))
            FirstStatusComboBox.Items.Add(StringResources.GetCachedString(1277088689))
            FirstStatusComboBox.Items.Add(StringResources.GetCachedString(1277088738))
            FirstStatusComboBox.Items.Add(StringResources.GetCachedString(1277088762))
            FirstStatusComboBox.Items.Add(StringResources.GetCachedString(1277088725))
            FirstStatusComboBox.Items.Add(StringResources.GetCachedString(1277088556))
            FirstStatusComboBox.Items.Add(StringResources.GetCachedString(1277088527))
            FirstStatusComboBox.SelectedIndex = 0
            FirstStatusComboBox.Enabled = True

            ' The same disable, fill, select-first, enable sequence as the first status list, here
            ' with twenty-one entries.
            SecondStatusComboBox.Enabled = False
            SecondStatusComboBox.Items.Clear()
            SecondStatusComboBox.Items.Add(StringResources.GetCachedString(1277088612))
            SecondStatusComboBox.Items.Add(StringResources.GetCachedString(1277088584))
            SecondStatusComboBox.Items.Add(StringResources.GetCachedString(1277087932))
            SecondStatusComboBox.Items.Add(StringResources.GetCachedString(1277087979))
            SecondStatusComboBox.Items.Add(StringResources.GetCachedString(1277087785))
            SecondStatusComboBox.Items.Add(StringResources.GetCachedString(1277087804))
            SecondStatusComboBox.Items.Add(StringResources.GetCachedString(1277087770))
            SecondStatusComboBox.Items.Add(StringResources.GetCachedString(1277087856))
            SecondStatusComboBox.Items.Add(StringResources.GetCachedString(1277087820))
            SecondStatusComboBox.Items.Add(StringResources.GetCachedString(1277088190))
            SecondStatusComboBox.Items.Add(StringResources.GetCachedString(1277088195))
            SecondStatusComboBox.Items.Add(StringResources.GetCachedString(1277088214))
            SecondStatusComboBox.Items.Add(StringResources.GetCachedString(1277088008))
            SecondStatusComboBox.Items.Add(StringResources.GetCachedString(1277088066))
            SecondStatusComboBox.Items.Add(StringResources.GetCachedString(1277091516))
            SecondStatusComboBox.Items.Add(StringResources.GetCachedString(1277091583))
            SecondStatusComboBox.Items.Add(StringResources.GetCachedString(1277091390))
            SecondStatusComboBox.Items.Add(StringResources.GetCachedString(1277091394))
            SecondStatusComboBox.Items.Add(StringResources.GetCachedString(1277091408))
            SecondStatusComboBox.Items.Add(StringResources.GetCachedString(1277091712))
            SecondStatusComboBox.Items.Add(StringResources.GetCachedString(1277091777))
            SecondStatusComboBox.SelectedIndex = 0
            SecondStatusComboBox.Enabled = True

            ' Thirty-three entries. Most share their cached string ids, position by position, with
            ' the fourth status list below, so both lists line up index for index at those
            ' positions.
            ThirdStatusComboBox.Enabled = False
            ThirdStatusComboBox.Items.Clear()
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277091796))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277091595))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277091648))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277090957))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277091025))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277090828))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277090943))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277091242))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277091225))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277091279))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277091120))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277091164))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277090421))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277090710))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277090566))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277089969))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277089828))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277090218))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277090271))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277090132))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277093630))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277093495))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277093871))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277093739))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277093105))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277092897))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277092888))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277092933))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277093300))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277093349))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277093157))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277093222))
            ThirdStatusComboBox.Items.Add(StringResources.GetCachedString(1277093193))
            ThirdStatusComboBox.SelectedIndex = 0
            ThirdStatusComboBox.Enabled = True

            ' Also thirty-three entries. The ids differ from the third list only at indexes 11,
            ' 15, 16 and 23. A selected index means the same string in both lists everywhere
            ' except those four positions.
            FourthStatusComboBox.Enabled = False
            FourthStatusComboBox.Items.Clear()
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277091796))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277091595))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277091648))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277090957))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277091025))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277090828))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277090943))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277091242))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277091225))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277091279))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277091120))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277092517))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277090421))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277090710))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277090566))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277092565))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277092424))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277090218))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277090271))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277090132))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277093630))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277093495))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277093871))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277092808))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277093105))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277092897))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277092888))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277092933))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277093300))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277093349))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277093157))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277093222))
            FourthStatusComboBox.Items.Add(StringResources.GetCachedString(1277093193))
            FourthStatusComboBox.SelectedIndex = 0
            FourthStatusComboBox.Enabled = True

            ' Three entries. The first one uses the same cached string as the first entry of the
            ' second result list, so both result lists open on the same default text.
            FirstResultComboBox.Items.Clear()
            FirstResultComboBox.Items.Add(StringResources.GetCachedString(1276992734))
            FirstResultComboBox.Items.Add(StringResources.GetCachedString(1277092689))
            FirstResultComboBox.Items.Add(StringResources.GetCachedString(1277092012))
            FirstResultComboBox.SelectedIndex = 0

            ' Three mode entries, with the first one selected by default.
            ModeComboBox.Items.Clear()
            ModeComboBox.Items.Add(StringResources.GetCachedString(1277091979))
            ModeComboBox.Items.Add(StringResources.GetCachedString(1277091999))
            ModeComboBox.Items.Add(StringResources.GetCachedString(1277092094))
            ModeComboBox.SelectedIndex = 0

            SecondResultComboBox.Items.Clear()
            SecondResultComboBox.Items.Add(StringResources.GetCachedString(1276992734))
            SecondResultComboBox.Items.Add(StringResources.GetCachedString(1277091884))
            SecondResultComboBox.Items.Add(StringResources.GetCachedString(1277091844))
            SecondResultComboBox.SelectedIndex = 0

            ' Only the two number boxes are given SearchButton. Every other box below passes
            ' Nothing in that position.
            NumberFromBox.Configura(Visual.TiposDados.Numero, SearchButton, Nothing, 0, False)
            NumberToBox.Configura(Visual.TiposDados.Numero, SearchButton, Nothing, 0, False)
            FirstCharBox.Configura(Visual.TiposDados.Char, Nothing, Nothing, 0, False)
            SecondCharBox.Configura(Visual.TiposDados.Char, Nothing, Nothing, 0, False)
            ThirdCharBox.Configura(Visual.TiposDados.Char, Nothing, Nothing, 0, False)
            FourthCharBox.Configura(Visual.TiposDados.Char, Nothing, Nothing, 0, False)
            ' This box gets the Data type, unlike the Char and Texto boxes around it.
            GetTextBoxReference.Configura(Visual.TiposDados.Data, Nothing, Nothing, 0, False)
            DetailTextBox.Configura(Visual.TiposDados.Char, Nothing, Nothing, 0, False)
            DescriptionTextBox.Configura(Visual.TiposDados.Texto, Nothing, Nothing, 0, False)
            FiscalCodeBox.Configura(Visual.TiposDados.Char, Nothing, Nothing, 0, False)
            ' This condition is the exact negation of the panel test above. The fiscal code box
            ' and its two labels are hidden in the same cases where the panel is hidden. For
            ' example, with the feature off, the first operand alone hides all three.
            If Not FiscalItemRules.IsFeatureEnabled() OrElse (FiscalItemRules.IsFeatureEnabled() AndAlso FiscalItemRules.IsSubModeEnabled()) Then
                FiscalCodeBox.Visible = False
                RateLabel.Visible = False
                ValueLabel.Visible = False
            End If
            FifthCharBox.Configura(Visual.TiposDados.Char, Nothing, Nothing, 0, False)
            SixthCharBox.Configura(Visual.TiposDados.Char, Nothing, Nothing, 0, False)

            ' This is the only box here that passes 3 as the fourth Configura argument. All the
            ' others pass 0.
            DecimalValueBox.Configura(Visual.TiposDados.Numero, Nothing, Nothing, 3, False)
            ' Called once every combo box above has index 0 selected and the decimal box is
            ' configured. The visibility it sets up therefore starts from these defaults. The same
            ' method is the whole body of the three refresh handlers further down.
            UpdateControlVisibility()

            ' These five boxes share the Enderecamento type. Their text-changed handlers below
            ' decide whether each box's paired value box and label are visible.
            AddressBox.Configura(Visual.TiposDados.Enderecamento, Nothing, Nothing, 0, False)
            GetTextBoxSearch.Configura(Visual.TiposDados.Enderecamento, Nothing, Nothing, 0, False)
            GetTextBoxFilter.Configura(Visual.TiposDados.Enderecamento, Nothing, Nothing, 0, False)
            GetTextBoxTitle.Configura(Visual.TiposDados.Enderecamento, Nothing, Nothing, 0, False)
            GetTextBoxAmount.Configura(Visual.TiposDados.Enderecamento, Nothing, Nothing, 0, False)

            ' Index 0 is set first, so the tab control starts on its first page before the helper
            ' is given the control to restore a saved tab.
            GetTabControlMain.SelectedIndex = 0
            FormStateHelpers.RestoreSelectedTab(GetTabControlMain)

            ' Called with Nothing for both sender and event arguments, after all lists and boxes
            ' are set up. The new-record reset therefore runs against fully prepared controls.
            NewCode(Nothing, Nothing)

            ' Set only after every step above has completed.
            _isInitialized = True
        End If
    End Sub

#End Region

#Region "EVENTOS"

    ''' <summary>
    ''' Recomputes control visibility when the selection changes. It ignores sender and e, so the
    ''' result depends only on the current control values.
    ''' </summary>
    Private Sub OnSelectionRefresh(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateControlVisibility()
    End Sub

    ''' <summary>
    ''' Does the same work as the selection handler. It only exists to be attached to a different
    ''' control's event.
    ''' </summary>
    Private Sub OnCriteriaRefresh(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateControlVisibility()
    End Sub

    ''' <summary>
    ''' A third entry point to the same visibility update, meant for the mode selection.
    ''' </summary>
    Private Sub OnModeRefresh(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateControlVisibility()
    End Sub

    ''' <summary>
    ''' Trim makes whitespace-only text count as empty. For example, "   " trims to "" and hides the
    ''' value box and its label, while " A1 " shows both.
    ''' </summary>
    Private Sub UpdateFirstFilterVisibility(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddressBox.TextChanged
        GetTextBoxValue.Visible = Trim(AddressBox.Text) <> String.Empty
        GetLabelDate.Visible = Trim(AddressBox.Text) <> String.Empty
    End Sub

    ''' <summary>
    ''' Same rule for the search box: the notes box and its label show only while the search text is
    ''' non-blank after trimming.
    ''' </summary>
    Private Sub UpdateSecondFilterVisibility(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSearch.TextChanged
        GetTextBoxNotes.Visible = Trim(GetTextBoxSearch.Text) <> String.Empty
        GetLabelAmount.Visible = Trim(GetTextBoxSearch.Text) <> String.Empty
    End Sub

    ''' <summary>
    ''' Same rule for the filter box: the description box and its label show only while the filter
    ''' text has non-blank content.
    ''' </summary>
    Private Sub UpdateThirdFilterVisibility(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxFilter.TextChanged
        GetTextBoxDescription.Visible = Trim(GetTextBoxFilter.Text) <> String.Empty
        GetLabelFilter.Visible = Trim(GetTextBoxFilter.Text) <> String.Empty
    End Sub

    ''' <summary>
    ''' Same rule for the title box: the name box and its label show only while the title text is
    ''' non-blank after trimming.
    ''' </summary>
    Private Sub UpdateFourthFilterVisibility(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTitle.TextChanged
        GetTextBoxName.Visible = Trim(GetTextBoxTitle.Text) <> String.Empty
        GetLabelValue.Visible = Trim(GetTextBoxTitle.Text) <> String.Empty
    End Sub

    ''' <summary>
    ''' Same rule for the amount box: the code box and its label show only while the amount text has
    ''' non-blank content.
    ''' </summary>
    Private Sub UpdateFifthFilterVisibility(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxAmount.TextChanged
        GetTextBoxCode.Visible = Trim(GetTextBoxAmount.Text) <> String.Empty
        GetLabelDescription.Visible = Trim(GetTextBoxAmount.Text) <> String.Empty
    End Sub

#End Region

End Class
