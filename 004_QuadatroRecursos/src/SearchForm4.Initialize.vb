' Prepares the search form in one pass: it fills the filter combo boxes from AccountingRules and
' resource strings, builds the date-type list from fixed entries plus database rows, defines the
' columns of the two grids, configures the input boxes, and restores checkbox states saved for
' this form. SuppressRefresh is held True for the whole setup and cleared only just before the
' final OnNewRecordClick call. _readOnlyBackingField is set only as the last step, so a later call
' with am left False returns at once. Several change handlers are invoked directly with the sender
' they expect, so dependent controls match the initial selections.
Imports NORRARA.Dados
Imports NORRARA.Visual
Imports NORRARA.Visual.Forms

Partial Public NotInheritable Class SearchForm4
    Inherits Form

    ''' <summary>
    ''' Passing am as True makes the whole setup run again even after a completed run; with the
    ''' default False it runs only once.
    ''' </summary>
    Public Sub Initialize(
        Optional ByVal am As Boolean = False
    )

        ' The flag tested here is set only at the very end of this method. A call that throws
        ' partway through therefore leaves it False, and the next plain call retries the full
        ' setup.
        If am = False AndAlso _readOnlyBackingField Then
            Return
        End If


        ' Every SelectedIndex assignment, Text assignment and explicit handler call below happens
        ' while this is True. It is switched back only right before OnNewRecordClick, so that call
        ' is the one that runs with refresh allowed.
        SuppressRefresh = True

        ' StatusFlag is started with the search key box and the value box, the two boxes whose
        ' text this method may set.
        StatusFlag.Start(New Control() {SearchKeyTextBox, ValueTextBox})

        PrintButton.PermiteImprimir(True)
        PrintPreviewButton.PermiteImprimir(True)


        ' ComboPeriod is filled from the tables returned by AccountingRules.GetSourceTables, with
        ' a resource string passed as the extra entry text.
        MontaListaColecao(ComboPeriod, AccountingRules.GetSourceTables(), False, StringResources.GetCachedString(1276644933))

        ' One recordset variable serves both database queries in this method and is reset to
        ' Nothing after each one.
        Dim rs As Recordset

        rs = Nothing


        ' The four filter combos stay disabled while their lists are rebuilt and their selection
        ' is set, and are enabled again once each holds a valid selection.
        ComboStatus.Enabled = False
        ComboGroup.Enabled = False
        ComboSort.Enabled = False
        ComboOrder.Enabled = False

        ' Clearing first lets a forced re-run (am True) rebuild these lists without piling up
        ' duplicate entries.
        ComboStatus.Items.Clear()
        ComboGroup.Items.Clear()
        ComboSort.Items.Clear()
        ComboOrder.Items.Clear()

        ' Each combo gets one fixed leading entry before the field names, so field names start at
        ' index 1. If GetFieldNames returns 3 names, each combo holds 4 items. Status, Sort and
        ' Order share the same leading string, while Group uses a different one.
        ComboStatus.Items.Add(StringResources.GetCachedString(1276945251))
        ComboGroup.Items.Add(StringResources.GetCachedString(1276992719))
        ComboSort.Items.Add(StringResources.GetCachedString(1276945251))
        ComboOrder.Items.Add(StringResources.GetCachedString(1276945251))

        ' All four combos receive the same field names in the same order, so a given index means
        ' the same field in each of them.
        For Each fieldName As String In AccountingRules.GetFieldNames()
            ComboStatus.Items.Add(fieldName)
            ComboGroup.Items.Add(fieldName)
            ComboSort.Items.Add(fieldName)
            ComboOrder.Items.Add(fieldName)
        Next

        ' Index 0 is always valid because the leading entry is added even when GetFieldNames
        ' yields nothing, and it selects that leading entry rather than a field.
        ComboStatus.SelectedIndex = 0
        ComboGroup.SelectedIndex = 0
        ComboSort.SelectedIndex = 0
        ComboOrder.SelectedIndex = 0

        ComboStatus.Enabled = True
        ComboGroup.Enabled = True
        ComboSort.Enabled = True
        ComboOrder.Enabled = True

        ' The handlers are called with Nothing for both sender and event arguments, so they must
        ' not rely on either. RefreshStatusLabel runs after them, which lets it see the state they
        ' leave.
        OnPaymentTypeChanged(Nothing, Nothing)
        OnSurchargeTypeChanged(Nothing, Nothing)
        OnTaxTypeChanged(Nothing, Nothing)
        RefreshStatusLabel()

        ' The amount and from/to range boxes are all set up as numeric inputs with no lookup
        ' button or link.
        TextBoxAmount.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        TextBoxTo.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        TextBoxFrom.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)

        ' ComboKind always gets five entries; the two extra ones are added only when the session
        ' feature flag is active, giving 5 or 7 items. Index 0 is selected in both cases.
        ComboKind.Items.Clear()
        ComboKind.Items.Add(StringResources.GetCachedString(1277127629))
        ComboKind.Items.Add(StringResources.GetCachedString(1277127458))
        ComboKind.Items.Add(StringResources.GetCachedString(1277127476))
        ComboKind.Items.Add(StringResources.GetCachedString(1277127429))
        ComboKind.Items.Add(StringResources.GetCachedString(1277127449))

        If AppSession.Session.FeatureFlags.IsActive() Then
            ComboKind.Items.Add(StringResources.GetCachedString(1277127537))
            ComboKind.Items.Add(StringResources.GetCachedString(1277127498))
        End If

        ComboKind.SelectedIndex = 0

        ' CategoryCombo has seven fixed entries, and the first one is selected.
        CategoryCombo.Items.Clear()
        CategoryCombo.Items.Add(StringResources.GetCachedString(1277126818))
        CategoryCombo.Items.Add(StringResources.GetCachedString(1277126829))
        CategoryCombo.Items.Add(StringResources.GetCachedString(1277126790))
        CategoryCombo.Items.Add(StringResources.GetCachedString(1277126805))
        CategoryCombo.Items.Add(StringResources.GetCachedString(1277126894))
        CategoryCombo.Items.Add(StringResources.GetCachedString(1277126857))
        CategoryCombo.Items.Add(StringResources.GetCachedString(1277126714))
        CategoryCombo.SelectedIndex = 0

        ' This is True only when the stored value parses to exactly 1. Val returns 0 for a missing
        ' or non-numeric string, so "1" gives True while "", "abc" or "2" give False. The result
        ' is later passed as the fourth SetCol argument of one GridColumns column.
        _isInitialized = Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1277126667))) = 1.0

        ' The panel is reached through a Control cast to set Enabled, and it follows
        ' AccountingRules.IsSettingThreeEnabled.
        CType(OptionsPanel, Control).Enabled = AccountingRules.IsSettingThreeEnabled()

        ' ComboDateType starts with nine fixed entries (indexes 0 to 8). Six of them join a
        ' resource prefix with a label, unit code or unit name read from AccountingRules, so their
        ' text depends on configuration.
        ComboDateType.Enabled = False
        ComboDateType.Items.Clear()

        ComboDateType.Items.Add(StringResources.GetCachedString(1277126759))
        ComboDateType.Items.Add(StringResources.GetCachedString(1277126724))
        ComboDateType.Items.Add(StringResources.GetCachedString(1277127082))
        ComboDateType.Items.Add(StringResources.GetCachedString(1276993002) & AccountingRules.ReadConfiguredLabelD())
        ComboDateType.Items.Add(StringResources.GetCachedString(1276993009) & AccountingRules.GetDefaultUnitCode())
        ComboDateType.Items.Add(StringResources.GetCachedString(1276993020) & AccountingRules.GetDefaultUnitName())
        ComboDateType.Items.Add(StringResources.GetCachedString(1276992971) & AccountingRules.ReadConfiguredLabelA())
        ComboDateType.Items.Add(StringResources.GetCachedString(1276992982) & AccountingRules.ReadConfiguredLabelB())
        ComboDateType.Items.Add(StringResources.GetCachedString(1276992989) & AccountingRules.ReadConfiguredLabelC())

        Dim db As BaseDadosX

        ' The rows are listed only when TBExecutaSql returns more than zero. In that case one
        ' extra fixed entry is added first, then one item for each row. With no rows,
        ' ComboDateType keeps just the nine fixed entries.
        db = AppSession.GetDatabase()
        If db.TBExecutaSql(StringResources.GetCachedString(1277127043), _
                           rs, String.Empty, True, String.Empty, False) > 0 Then

            ComboDateType.Items.Add(StringResources.GetCachedString(1277127105))
            Do While Not rs.EOF
                ' Row entries are ItemText objects rather than plain strings, so the row number
                ' travels in ItemData apart from the displayed text.
                Dim item As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)

                ' The displayed text is the numeric value of one column, a resource separator, and
                ' a second column. Val normalises the number, so a stored "07" is shown as 7, and
                ' ItemData then holds "7".
                item.Text = Val(rs.Value(StringResources.GetCachedString(1276647699))) & StringResources.GetCachedString(1276641789) & rs.Value(StringResources.GetCachedString(1276650351))
                item.ItemData = CStr(Val(rs.Value(StringResources.GetCachedString(1276647699))))

                ComboDateType.Items.Add(item)

                ' Moving to the next row is what lets the loop reach EOF. Without it the loop
                ' would keep adding the same row.
                rs.MoveNext()
            Loop

        End If

        ' Resetting the recordset keeps the second query below from starting with rows left over
        ' from this one.
        rs = Nothing

        ' Index 3 is the fourth fixed entry, the one built with ReadConfiguredLabelD. The fixed
        ' entries always come before any database rows, so this index exists whatever the query
        ' returned. OnComboChanged is then called directly while the combo is still disabled.
        ComboDateType.SelectedIndex = 3
        OnComboChanged(ComboDateType, New System.EventArgs)


        ComboDateType.Enabled = True

        ' ResultGrid is marked not ready while its menu and columns are defined, and ready again
        ' once the layout is complete.
        ResultGrid.IsReady = False

        ResultGrid.AllowMenus = True
        ResultGrid.AddMenu(StringResources.GetCachedString(1277126959), StringResources.GetCachedString(1277126930), String.Empty)

        ' Eight columns are defined here, at indexes 0 to 7. ColVisible(7) below refers to the
        ' last of them, so adding or removing a column before it changes which column that call
        ' hides.
        ResultGrid.SetCol(StringResources.GetCachedString(1277127010), StringResources.GetCachedString(1276833962), TiposDados.DataHora, False, 0, False, Nothing, False)
        ResultGrid.SetCol(StringResources.GetCachedString(1277127026), StringResources.GetCachedString(1277050649), TiposDados.Caracter, False, 0, False, Nothing, False)
        ResultGrid.SetCol(StringResources.GetCachedString(1277002101), StringResources.GetCachedString(1276827914), TiposDados.Numérico, False, 0, False, Nothing, False)
        ' Several numeric columns build their format from a resource prefix followed by
        ' ReportHelper output, so their format follows that helper's current settings.
        ResultGrid.SetCol(StringResources.GetCachedString(1276651479), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numérico, True, 0, False, Nothing, False)
        ResultGrid.SetCol(StringResources.GetCachedString(1277126978), String.Empty, TiposDados.Numérico, True, 0, False, Nothing, False)
        ResultGrid.SetCol(StringResources.GetCachedString(1277126991), String.Empty, TiposDados.Caracter2, False, 0, False, Nothing, False)
        ResultGrid.SetCol(StringResources.GetCachedString(1277127001), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numérico, True, 0, False, Nothing, False)
        ResultGrid.SetCol(StringResources.GetCachedString(1277130408), StringResources.GetCachedString(1276827914), TiposDados.Numérico, False, 0, False, Nothing, False)


        ' Rows in the results grid cannot be inserted or removed by the user, unlike GridColumns
        ' below.
        ResultGrid.AllowInsertRemoveRows = False

        ' The last results column is shown or hidden according to IsFeatureEnabled.
        ResultGrid.ColVisible(7) = IsFeatureEnabled()

        ResultGrid.IsReady = True

        ' optionOff is True when the stored value parses to 0. Because Val returns 0 for missing
        ' or non-numeric text, an absent setting also counts as off. Several numeric GridColumns
        ' columns pass Not optionOff as their fourth SetCol argument.
        Dim optionOff As Boolean = Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1277108449))) = 0.0

        ' GridColumns follows the same not-ready, define, then ready sequence as ResultGrid, and
        ' it also allows rows to be reordered.
        GridColumns.IsReady = False

        GridColumns.AllowMoveRows = True

        GridColumns.AllowMenus = True

        ' Six context-menu entries are registered on this grid, each given a pair of resource
        ' strings and an empty third argument.
        GridColumns.AddMenu(StringResources.GetCachedString(1277080472), StringResources.GetCachedString(1276646325), String.Empty)
        GridColumns.AddMenu(StringResources.GetCachedString(1277130368), StringResources.GetCachedString(1276646001), String.Empty)
        GridColumns.AddMenu(StringResources.GetCachedString(1277080514), StringResources.GetCachedString(1276657190), String.Empty)
        GridColumns.AddMenu(StringResources.GetCachedString(1277130483), StringResources.GetCachedString(1276673354), String.Empty)
        GridColumns.AddMenu(StringResources.GetCachedString(1277130459), StringResources.GetCachedString(1276646352), String.Empty)
        GridColumns.AddMenu(StringResources.GetCachedString(1277130300), StringResources.GetCachedString(1276646599), String.Empty)

        ' The help button column is added before any SetCol call, so it comes ahead of every data
        ' column defined below.
        GridColumns.AddColButton(NORRARA.Visual.FlexGrid.ButtonColType.Help, String.Empty, KnownColor.Transparent, KnownColor.Transparent, True, DataGridViewContentAlignment.MiddleCenter)
        GridColumns.SetCol(StringResources.GetCachedString(1276644508), String.Empty, TiposDados.Texto, True, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1276847158), StringResources.GetCachedString(1276834912), TiposDados.Data, False, 0, True, Nothing, False)
        ' This format is a run of 60 '@' characters followed by a resource suffix. Other text
        ' columns use the same pattern with 40, 36 and 10 characters.
        GridColumns.SetCol(StringResources.GetCachedString(1277130340), New String("@"c, 60) & StringResources.GetCachedString(1276641638), TiposDados.Texto, False, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1276648922), New String("@"c, 40) & StringResources.GetCachedString(1276641638), TiposDados.Texto, False, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276844944), TiposDados.Data, False, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(True, True), TiposDados.Numérico, False, 0, False, Nothing, False)
        ' This is the only column whose fourth SetCol argument comes from the stored value read
        ' into _isInitialized.
        GridColumns.SetCol(StringResources.GetCachedString(1277130315), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedQuantityText(True, True), TiposDados.Numérico, _isInitialized, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277130332), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedQuantityText(True, True), TiposDados.Numérico, False, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1276849884), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numérico, True, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277103812), StringResources.GetCachedString(1277018343) & ReportHelper.BuildRuleText(True), TiposDados.Numérico, False, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277130675), String.Empty, TiposDados.Combo, False, 0, False, Nothing, False)
        ' This column's fourth argument is taken from the Logger.HasAccess(3) result at setup
        ' time, so it does not change until the method runs again.
        GridColumns.SetCol(StringResources.GetCachedString(1277130631), StringResources.GetCachedString(1276827914), TiposDados.Numérico, AppSession.Session.Logger.HasAccess(3), 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277130644), StringResources.GetCachedString(1276680976), TiposDados.Memo, False, 0, True, Nothing, False)
        ' StrDup with a string argument repeats only that string's first character, so this format
        ' is 20 copies of that character plus a suffix.
        GridColumns.SetCol(StringResources.GetCachedString(1276832220), StrDup(20, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638), TiposDados.Texto, True, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277130721), String.Empty, TiposDados.Texto, True, 0, True, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277130739), StringResources.GetCachedString(1277035333), TiposDados.Data, True, 0, False, Nothing, False)

        ' Combo2 columns take their choices from the string array passed as the seventh argument.
        ' This column offers 21 choices, in the order listed.
        GridColumns.SetCol(StringResources.GetCachedString(1277129323), String.Empty, TiposDados.Combo2, True, 0, False, New String() {
                                                                                                StringResources.GetCachedString(1277130745), StringResources.GetCachedString(1277130716), StringResources.GetCachedString(1277130515), StringResources.GetCachedString(1277130617), StringResources.GetCachedString(1277129918), StringResources.GetCachedString(1277129868), StringResources.GetCachedString(1277129957), StringResources.GetCachedString(1277129922), StringResources.GetCachedString(1276843467), StringResources.GetCachedString(1277129945), StringResources.GetCachedString(1277129757), StringResources.GetCachedString(1277129843), StringResources.GetCachedString(1277130148), StringResources.GetCachedString(1277130137), StringResources.GetCachedString(1277130202), StringResources.GetCachedString(1277130004), StringResources.GetCachedString(1277130070), StringResources.GetCachedString(1277129365), StringResources.GetCachedString(1277129450), StringResources.GetCachedString(1277129429), StringResources.GetCachedString(1277129237)
                                                                                                }, False)

        GridColumns.SetCol(StringResources.GetCachedString(1277129339), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numérico, True, 0, False, Nothing, False)
        ' This and the other numeric columns that pass Not optionOff all switch together from the
        ' one stored setting read above.
        GridColumns.SetCol(StringResources.GetCachedString(1276894225), StringResources.GetCachedString(1276827914), TiposDados.Numérico, Not optionOff, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277129293), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numérico, True, 0, False, Nothing, False)

        GridColumns.SetCol(StringResources.GetCachedString(1277129633), String.Empty, TiposDados.Caracter2, True, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277129655), StringResources.GetCachedString(1276827914), TiposDados.Numérico, Not optionOff, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277129615), StringResources.GetCachedString(1276827914), TiposDados.Numérico, Not optionOff, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1276894261), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numérico, True, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277129698), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numérico, True, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277129723), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numérico, True, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277129682), StringResources.GetCachedString(1277018343) & ReportHelper.BuildRuleText(True), TiposDados.Numérico, True, 0, False, Nothing, False)

        ' This Combo2 column offers 14 choices, in the order listed.
        GridColumns.SetCol(StringResources.GetCachedString(1277129528), String.Empty, TiposDados.Combo2, True, 0, False, New String() {
                                                                                                StringResources.GetCachedString(1277088425), StringResources.GetCachedString(1277088411), StringResources.GetCachedString(1277088458), StringResources.GetCachedString(1277088288), StringResources.GetCachedString(1277129507), StringResources.GetCachedString(1277088286), StringResources.GetCachedString(1277088383), StringResources.GetCachedString(1277088346), StringResources.GetCachedString(1277088689), StringResources.GetCachedString(1277088738), StringResources.GetCachedString(1277088762), StringResources.GetCachedString(1277088725), StringResources.GetCachedString(1277088556), StringResources.GetCachedString(1277088527)
                                                                                                }, False)

        GridColumns.SetCol(StringResources.GetCachedString(1277129483), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numérico, True, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1276842590), String.Empty, TiposDados.Caracter2, True, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1276854123), StringResources.GetCachedString(1276827914), TiposDados.Numérico, Not optionOff, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1276848577), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numérico, True, 0, False, Nothing, False)

        GridColumns.SetCol(StringResources.GetCachedString(1277129500), String.Empty, TiposDados.Caracter2, True, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277129587), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numérico, True, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277129546), StringResources.GetCachedString(1276827914), TiposDados.Numérico, Not optionOff, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277129556), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numérico, True, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277128874), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numérico, True, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277104051), StringResources.GetCachedString(1276827914), TiposDados.Numérico, Not optionOff, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277128895), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numérico, True, 0, False, Nothing, False)

        ' This column and the next Combo2 column receive identical 34-entry arrays, so both offer
        ' the same choices in the same order.
        GridColumns.SetCol(StringResources.GetCachedString(1277131833), String.Empty, TiposDados.Combo2, True, 0, False, New String() {
                                                                                                StringResources.GetCachedString(1277128850), StringResources.GetCachedString(1277128935), StringResources.GetCachedString(1277128914), StringResources.GetCachedString(1277128707), StringResources.GetCachedString(1277128818), StringResources.GetCachedString(1277128792), StringResources.GetCachedString(1277129150), StringResources.GetCachedString(1277129191), StringResources.GetCachedString(1277129154), StringResources.GetCachedString(1277128993), StringResources.GetCachedString(1277091279), StringResources.GetCachedString(1277128967), StringResources.GetCachedString(1277129069), StringResources.GetCachedString(1277129051), StringResources.GetCachedString(1277132417), StringResources.GetCachedString(1277132527), StringResources.GetCachedString(1277132501), StringResources.GetCachedString(1277132291), StringResources.GetCachedString(1277132393), StringResources.GetCachedString(1277132362), StringResources.GetCachedString(1277132711), StringResources.GetCachedString(1277132672), StringResources.GetCachedString(1277132701), StringResources.GetCachedString(1277132798), StringResources.GetCachedString(1277132763), StringResources.GetCachedString(1277132596), StringResources.GetCachedString(1277132561), StringResources.GetCachedString(1277132609), StringResources.GetCachedString(1277131947), StringResources.GetCachedString(1277131923), StringResources.GetCachedString(1277132023), StringResources.GetCachedString(1277131996), StringResources.GetCachedString(1277093222), StringResources.GetCachedString(1277093193)
                                                                                                }, False)

        GridColumns.SetCol(StringResources.GetCachedString(1277131784), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numérico, True, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277104032), StringResources.GetCachedString(1276827914), TiposDados.Numérico, Not optionOff, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277131872), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numérico, True, 0, False, Nothing, False)

        GridColumns.SetCol(StringResources.GetCachedString(1277131898), String.Empty, TiposDados.Combo2, True, 0, False, New String() {
                                                                                                StringResources.GetCachedString(1277128850), StringResources.GetCachedString(1277128935), StringResources.GetCachedString(1277128914), StringResources.GetCachedString(1277128707), StringResources.GetCachedString(1277128818), StringResources.GetCachedString(1277128792), StringResources.GetCachedString(1277129150), StringResources.GetCachedString(1277129191), StringResources.GetCachedString(1277129154), StringResources.GetCachedString(1277128993), StringResources.GetCachedString(1277091279), StringResources.GetCachedString(1277128967), StringResources.GetCachedString(1277129069), StringResources.GetCachedString(1277129051), StringResources.GetCachedString(1277132417), StringResources.GetCachedString(1277132527), StringResources.GetCachedString(1277132501), StringResources.GetCachedString(1277132291), StringResources.GetCachedString(1277132393), StringResources.GetCachedString(1277132362), StringResources.GetCachedString(1277132711), StringResources.GetCachedString(1277132672), StringResources.GetCachedString(1277132701), StringResources.GetCachedString(1277132798), StringResources.GetCachedString(1277132763), StringResources.GetCachedString(1277132596), StringResources.GetCachedString(1277132561), StringResources.GetCachedString(1277132609), StringResources.GetCachedString(1277131947), StringResources.GetCachedString(1277131923), StringResources.GetCachedString(1277132023), StringResources.GetCachedString(1277131996), StringResources.GetCachedString(1277093222), StringResources.GetCachedString(1277093193)
                                                                                                }, False)

        ' This column is typed as a date but uses a 36-character '@' run plus the suffix for its
        ' format.
        GridColumns.SetCol(StringResources.GetCachedString(1277131848), New String("@"c, 36) & StringResources.GetCachedString(1276641638), TiposDados.Data, False, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277131865), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numérico, True, 0, False, Nothing, False)

        GridColumns.SetCol(StringResources.GetCachedString(1277132208), String.Empty, TiposDados.Caracter2, True, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277132162), New String("@"c, 10) & StringResources.GetCachedString(1276641638), TiposDados.Texto, False, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277132188), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numérico, False, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277132274), StringResources.GetCachedString(1277132229), TiposDados.Numérico, True, 0, False, Nothing, False)
        GridColumns.SetCol(StringResources.GetCachedString(1277132249), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), TiposDados.Numérico, True, 0, False, Nothing, False)

        ' Unlike ResultGrid, this grid lets rows be inserted and removed. The flag is set only
        ' after every column is defined.
        GridColumns.AllowInsertRemoveRows = True

        GridColumns.IsReady = True

        ' PageSizeCombo is disabled while its seven entries are added and the first is selected,
        ' then enabled before OnPanelShown is called with it as the sender.
        PageSizeCombo.Enabled = False
        PageSizeCombo.Items.Clear()
        PageSizeCombo.Items.Add(StringResources.GetCachedString(1277088897))
        PageSizeCombo.Items.Add(StringResources.GetCachedString(1277089003))
        PageSizeCombo.Items.Add(StringResources.GetCachedString(1277088986))
        PageSizeCombo.Items.Add(StringResources.GetCachedString(1277088781))
        PageSizeCombo.Items.Add(StringResources.GetCachedString(1277132076))
        PageSizeCombo.Items.Add(StringResources.GetCachedString(1277132058))
        PageSizeCombo.Items.Add(StringResources.GetCachedString(1277132100))

        PageSizeCombo.SelectedIndex = 0
        PageSizeCombo.Enabled = True

        OnPanelShown(PageSizeCombo, New System.EventArgs)

        ' SortCombo holds a single entry, which is selected.
        SortCombo.Items.Clear()
        SortCombo.Items.Add(StringResources.GetCachedString(1276648305))
        SortCombo.SelectedIndex = 0

        ' TabPage1 is selected before RestoreSelectedTab runs. Whatever tab that helper leaves is
        ' the one shown, and if it changes nothing, TabPage1 stays selected.
        MainTabs.SelectedTab = TabPage1

        FormStateHelpers.RestoreSelectedTab(MainTabs)

        ' Configura links each box to its lookup button and link label where one is given, and
        ' Nothing where there is none. AtivaTimer(500) is called only on some boxes; the others
        ' get no timer.
        ValueTextBox.Configura(TiposDados.Caracter, ValueLookupButton, Nothing, 0, False)
        ValueTextBox.AtivaTimer(500)
        SearchKeyTextBox.Configura(TiposDados.Data, LookupButton, SupportLink, 0, False)
        SearchKeyTextBox.AtivaTimer(500)
        ReferenceTextBox.Configura(TiposDados.Caracter, Nothing, Nothing, 0, False)
        ' LookupTextBox, AmountTextBox and VisualTextBox1 all use QuickSearchButton, and the first
        ' two also share ForgotLink.
        LookupTextBox.Configura(TiposDados.Caracter, QuickSearchButton, ForgotLink, 0, False)
        LookupTextBox.AtivaTimer(500)
        AmountTextBox.Configura(TiposDados.Caracter, QuickSearchButton, ForgotLink, 0, False)
        AmountTextBox.AtivaTimer(500)
        NotesTextBox.Configura(TiposDados.Caracter, NotesLookupButton, HelpLink, 0, False)
        NotesTextBox.AtivaTimer(500)
        SearchTextBox.Configura(TiposDados.Caracter, FastSearchButton, SearchClearLink, 0, False)
        DescriptionBox.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        CodeFilterBox.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        VisualTextBox11.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        VisualTextBox11.AtivaTimer(500)
        CompactSearchBox.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        CompactSearchBox.AtivaTimer(500)
        ExtraValueTextBox1.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        ExtraValueTextBox1.AtivaTimer(500)
        VisualTextBox10.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        VisualTextBox24.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        VisualTextBox23.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        VisualTextBox12.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        VisualTextBox12.AtivaTimer(500)
        VisualTextBox13.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        VisualTextBox13.AtivaTimer(500)
        VisualTextBox16.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        VisualTextBox17.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        VisualTextBox18.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        VisualTextBox19.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        VisualTextBox15.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        ExtraValueTextBox2.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        ExtraValueTextBox2.AtivaTimer(500)
        VisualTextBox20.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        VisualTextBox5.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        VisualTextBox4.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        VisualTextBox6.Configura(TiposDados.Caracter, Nothing, Nothing, 0, False)
        VisualTextBox22.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        ExtraValueTextBox3.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        VisualTextBox9.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        VisualTextBox9.AtivaTimer(500)
        FooterTextBox.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        FooterTextBox.AtivaTimer(500)
        ' This box is the only one configured with the Combo data type.
        VisualTextBox8.Configura(TiposDados.Combo, Nothing, Nothing, 0, False)
        VisualTextBox8.AtivaTimer(500)
        VisualTextBox2.Configura(TiposDados.Caracter, Nothing, Nothing, 0, False)
        VisualTextBox7.Configura(TiposDados.Data, Nothing, Nothing, 0, False)
        ExtraValueTextBox4.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        ExtraValueTextBox4.AtivaTimer(500)
        TextBoxCode.Configura(TiposDados.Caracter, ButtonQuickSearch, LinkClearCode, 0, False)
        TextBoxName.Configura(TiposDados.Numérico, Nothing, Nothing, 0, False)
        BrowseTextBox.Configura(TiposDados.Texto, BrowseButton, Nothing, 0, False)
        VisualTextBox3.Configura(TiposDados.Caracter, CodeLookupButton, VisualLinkLabel1, 0, False)
        TextBoxCityCode.Configura(TiposDados.Caracter, ButtonQuickCity, LinkClearCity, 0, False)
        VisualTextBox1.Configura(TiposDados.Caracter, QuickSearchButton, VisualLinkLabel3, 0, False)

        ' Each checkbox is restored from a setting keyed by this form's name and the control's
        ' name. Any non-zero numeric value checks it, while a missing or non-numeric value gives 0
        ' and leaves it unchecked. Its toggle handler is then called directly, so the matching
        ' columns follow the restored state whether or not Checked actually changed.
        SalesColumnsCheck.Checked = Val(AppSession.Session.Logger.ReadSetting(Me.Name, CType(SalesColumnsCheck, Control).Name, False)) <> 0
        ToggleSalesColumns(SalesColumnsCheck, New System.EventArgs)
        CostColumnsCheck.Checked = Val(AppSession.Session.Logger.ReadSetting(Me.Name, CType(CostColumnsCheck, Control).Name, False)) <> 0
        ToggleCostColumns(CostColumnsCheck, New System.EventArgs)
        BalanceColumnsCheck.Checked = Val(AppSession.Session.Logger.ReadSetting(Me.Name, CType(BalanceColumnsCheck, Control).Name, False)) <> 0
        ToggleBalanceColumns(BalanceColumnsCheck, New System.EventArgs)
        CheckBoxDetails.Checked = Val(AppSession.Session.Logger.ReadSetting(Me.Name, CType(CheckBoxDetails, Control).Name, False)) <> 0
        ToggleTaxColumns(CheckBoxDetails, New System.EventArgs)
        CheckBoxActive.Checked = Val(AppSession.Session.Logger.ReadSetting(Me.Name, CType(CheckBoxActive, Control).Name, False)) <> 0
        ToggleStockColumns(CheckBoxActive, New System.EventArgs)

        ' KeyTextBox is set up as text and then made read-only through its TextBoxBase base, so it
        ' only displays a value.
        KeyTextBox.Configura(TiposDados.Texto, Nothing, Nothing, 0, False)
        CType(KeyTextBox, TextBoxBase).ReadOnly = True

        Dim keyDb As BaseDadosX

        ' The second query fills SearchKeyTextBox from the first returned row only when
        ' TBExecutaSql reports more than zero rows. Otherwise the box keeps its current text. The
        ' assignment happens while SuppressRefresh is still True.
        keyDb = AppSession.GetDatabase()
        If keyDb.TBExecutaSql(StringResources.GetCachedString(1277131447), _
                              rs, String.Empty, True, String.Empty, False) > 0 Then
            SearchKeyTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276644844)))
        End If

        ' The recordset is released after the second query in the same way as after the first.
        rs = Nothing

        SuppressRefresh = False

        ' OnNewRecordClick runs with Nothing arguments after every list, grid and box above has
        ' been set up, so it starts from a complete form.
        OnNewRecordClick(Nothing, Nothing)

        ' Setting the flag last means only a run that reached this point blocks later calls made
        ' without am.
        _readOnlyBackingField = True

    End Sub

End Class
