' Partial form code that loads one record into the editing controls and opens related lookup,
' search and print windows. LoadRecord takes the numeric code from the quick-search box, queries
' the record, and fills every control from it. When the query yields nothing, it resets every
' control to new-record defaults instead. Either way it then refills the items grid for that code.
' The grid handlers and prompt helpers use the same code, and they read or write the quick-search
' box and items-grid columns 0, 2, 3 and 5.
Imports NORRARA

Partial Public NotInheritable Class RecordEditForm2
    Inherits Form

    ''' <summary>
    ''' Does nothing while the lock button is checked. The form and info flag are disabled during
    ''' the load and re-enabled only at the very end. The info flag is signalled Consulta for an
    ''' existing record and Novo for defaults.
    ''' </summary>
    Private Sub LoadRecord(ByVal sender As Object, ByVal e As EventArgs)
        Dim Rst As Dados.Recordset = Nothing
        If Me.GetLockButton().Checked = False Then
            Me.Enabled = False
            Me.GetInfoFlag().Disabled = True
            ' Val reads only the leading numeric part of the text, so "12ab" gives 12 and an empty
            ' box gives 0. Only that number, not the raw text, is appended to the query.
            Dim Sql As String = StringResources.GetCachedString(1277018317) & CDbl(Val(Me.GetQuickSearchTextBox().Text))

            ' A result greater than zero selects the load-from-record branch, and anything else
            ' falls through to the defaults branch.
            If AppSession.GetDatabase().TBExecutaSql(Sql, Rst, String.Empty, True, String.Empty, False) > 0 Then
                Me.GetNameTextBox().Text = Rst.Value(StringResources.GetCachedString(1276685264))
                ' Any non-zero numeric value checks the box. Compare the dependent and date-range
                ' flags below, which require exactly 1.
                Me.GetActiveCheckBox().Checked = Val(Rst.Value(StringResources.GetCachedString(1277020042))) <> 0
                Me.GetAliasTextBox().Text = Rst.Value(StringResources.GetCachedString(1276847129))
                Me.GetAddressTextBox().Text = Rst.Value(StringResources.GetCachedString(1277010321))
                Me.GetDistrictTextBox().Text = Rst.Value(StringResources.GetCachedString(1277019409))
                Me.GetMarkedCheckBox().Checked = Val(Rst.Value(StringResources.GetCachedString(1277020077))) <> 0
                Me.GetDescriptionTextBox().Text = Rst.Value(StringResources.GetCachedString(1276644303))
                Me.GetCityTextBox().Text = Rst.Value(StringResources.GetCachedString(1277020060))
                Me.GetSecondFilterTextBox().Text = Rst.Value(StringResources.GetCachedString(1276846230))
                Me.GetFilterTextBox().Text = Rst.Value(StringResources.GetCachedString(1276644508))
                Me.GetPhoneTextBox().Text = Rst.Value(StringResources.GetCachedString(1277004238))
                Me.GetStreetTextBox().Text = Rst.Value(StringResources.GetCachedString(1277003928))

                ' #1/1/1753# is the fallback date used throughout this method for empty or missing
                ' dates.
                Dim Data As Date = #1/1/1753#
                ' The date is built as text from record values and parsed with CDate, so the parse
                ' follows the current culture's date format. When the first value is greater than
                ' zero, both values are joined between cached strings. When it is zero or below,
                ' only the second value is used with a different prefix.
                If Val(Rst.Value(StringResources.GetCachedString(1277019737))) > 0 Then
                    Data = CDate(StringResources.GetCachedString(1276828391) & CDbl(Val(Rst.Value(StringResources.GetCachedString(1277019737)))) & StringResources.GetCachedString(1276685616) & CDbl(Val(Rst.Value(StringResources.GetCachedString(1277019717)))))
                Else
                    Data = CDate(StringResources.GetCachedString(1277018174) & CDbl(Val(Rst.Value(StringResources.GetCachedString(1277019717)))))
                End If
                ' A DateTimePicker throws ArgumentOutOfRangeException when Value falls outside
                ' MinDate..MaxDate, so the bounds are widened to take the parsed date before it is
                ' assigned.
                If Data < Me.GetBirthDatePicker().MinDate Then
                    Me.GetBirthDatePicker().MinDate = Data
                End If
                If Data > Me.GetBirthDatePicker().MaxDate Then
                    Me.GetBirthDatePicker().MaxDate = Data
                End If
                Me.GetBirthDatePicker().Value = Data

                Me.GetDatePicker().Value = Rst.ValueDate(StringResources.GetCachedString(1276868564))

                ' The combo is fetched twice. One reference goes to LocalizaItemCombo and is
                ' stored back with SetCityComboBox, and the returned index is applied through the
                ' reference taken before the call.
                Dim CityCombo As ComboBox = Me.GetCityComboBox()
                Dim CityComboRef As ComboBox = Me.GetCityComboBox()
                ' The stored value goes through Val and back to text before the search, so a
                ' stored "007" is searched as "7".
                Dim CityIndex As Integer = Visual.Forms.LocalizaItemCombo(CityComboRef, CStr(Val(Rst.Value(StringResources.GetCachedString(1276824784)))), True, True, -1)
                Me.SetCityComboBox(CityComboRef)
                CityCombo.SelectedIndex = CityIndex
                Me.GetStartDatePicker().Value = Rst.ValueDate(StringResources.GetCachedString(1277010002))
                Dim StatusCombo As ComboBox = Me.GetStatusComboBox()
                Dim StatusComboRef As ComboBox = Me.GetStatusComboBox()
                Dim StatusIndex As Integer = Visual.Forms.LocalizaItemCombo(StatusComboRef, CStr(Val(Rst.Value(StringResources.GetCachedString(1277009986)))), True, True, -1)
                Me.SetStatusComboBox(StatusComboRef)
                StatusCombo.SelectedIndex = StatusIndex

                ' With a checkbox shown, a stored date on or before 1753-01-01 is displayed as
                ' that date and left unchecked, which marks it as not set. Without a checkbox, the
                ' stored date is assigned as is.
                If Me.GetEndDatePicker().ShowCheckBox = True Then
                    If Rst.ValueDate(StringResources.GetCachedString(1277010307)) <= #1/1/1753# Then
                        Me.GetEndDatePicker().Value = #1/1/1753#
                        Me.GetEndDatePicker().Checked = False
                    Else
                        Me.GetEndDatePicker().Value = Rst.ValueDate(StringResources.GetCachedString(1277010307))
                    End If
                Else
                    Me.GetEndDatePicker().Value = Rst.ValueDate(StringResources.GetCachedString(1277010307))
                End If

                Me.GetIssueDatePicker().Value = Rst.ValueDate(StringResources.GetCachedString(1277019752))
                Me.GetDueDatePicker().Value = Rst.ValueDate(StringResources.GetCachedString(1277010338))

                Me.GetNumberTextBox().Text = Trim(Rst.Value(StringResources.GetCachedString(1277010426)))
                Me.GetRegistryTextBox().Text = Trim(Rst.Value(StringResources.GetCachedString(1277019665)))
                Me.GetComplementTextBox().Text = Trim(Rst.Value(StringResources.GetCachedString(1277004799)))

                ' Only an integer value of exactly 1 checks the box, so 2 or -1 leave it
                ' unchecked.
                Me.GetDependentCheckBox().Checked = Rst.ValueInteger(StringResources.GetCachedString(1277019650)) = 1

                Me.GetAccountCodeTextBox().Text = Rst.ValueStr(StringResources.GetCachedString(1276694838))
                ' Cleared first so both boxes stay empty when the second query below returns
                ' nothing.
                Me.GetNeighborhoodTextBox().Text = String.Empty
                Me.GetZipCodeTextBox().Text = String.Empty

                Dim Rst2 As Dados.Recordset = Nothing
                Dim Sql2 As String = StringResources.GetCachedString(1277018123) & CDbl(Val(Me.GetQuickSearchTextBox().Text)) & StringResources.GetCachedString(1277015938)

                If AppSession.GetDatabase().TBExecutaSql(Sql2, Rst2, String.Empty, True, String.Empty, False) > 0 Then
                    ' Assigning the Val result converts the number back to text, so a stored
                    ' "00123" shows as "123" and non-numeric text shows as "0".
                    Me.GetNeighborhoodTextBox().Text = Val(Rst2.Value(StringResources.GetCachedString(1276647699)))
                    Me.GetZipCodeTextBox().Text = Val(Rst2.Value(StringResources.GetCachedString(1276989734)))
                End If
                Rst2 = Nothing

                ' The field-change handler runs here, after the neighborhood and zip boxes are
                ' filled and before the remaining text boxes are loaded. The defaults branch calls
                ' it at the same point.
                OnFieldChanged(Nothing, Nothing)

                Me.GetEntryDateTextBox().Text = Rst.Value(StringResources.GetCachedString(1277020142))
                Me.GetExitDateTextBox().Text = Rst.Value(StringResources.GetCachedString(1277020159))
                Me.GetDepartmentTextBox().Text = Rst.Value(StringResources.GetCachedString(1277020108))
                Me.GetFirstNoticeTextBox().Text = Rst.Value(StringResources.GetCachedString(1277019938))
                Me.GetFirstNoticeEndTextBox().Text = Rst.Value(StringResources.GetCachedString(1277019952))
                Me.GetSecondNoticeTextBox().Text = Rst.Value(StringResources.GetCachedString(1277019965))
                Me.GetSecondNoticeEndTextBox().Text = Rst.Value(StringResources.GetCachedString(1277019924))
                Me.GetNoticeTextBox().Text = Rst.Value(StringResources.GetCachedString(1277020014))
                ' Zero, negative or non-numeric stored values are replaced by 2. For example, a
                ' stored "" gives Val 0, so the box shows "2".
                Me.GetPeriodTextBox().Text = If(Val(Rst.Value(StringResources.GetCachedString(1277010400))) <= 0, 2, Rst.Value(StringResources.GetCachedString(1277010400)))
                Me.GetVacationTextBox().Text = Rst.Value(StringResources.GetCachedString(1277006211))
                Me.GetFirstPositionTextBox().Text = Rst.Value(StringResources.GetCachedString(1277019974))
                Me.GetSecondPositionTextBox().Text = Rst.Value(StringResources.GetCachedString(1277019992))
                Me.GetPreviousAdmissionTextBox().Text = Rst.Value(StringResources.GetCachedString(1277019314))
                Me.GetPreviousDismissalTextBox().Text = Rst.Value(StringResources.GetCachedString(1277019325))
                Me.GetFirstLeaveTextBox().Text = Rst.Value(StringResources.GetCachedString(1277019283))
                Me.GetSecondLeaveTextBox().Text = Rst.Value(StringResources.GetCachedString(1277019365))
                Me.GetThirdLeaveTextBox().Text = Rst.Value(StringResources.GetCachedString(1277019388))

                ' The twelve grid category rows, 0 to 11, are each filled from their own record
                ' field in fixed order.
                SetGridCategory(0, Rst.Value(StringResources.GetCachedString(1277019341)))
                SetGridCategory(1, Rst.Value(StringResources.GetCachedString(1277019168)))
                SetGridCategory(2, Rst.Value(StringResources.GetCachedString(1277019190)))
                SetGridCategory(3, Rst.Value(StringResources.GetCachedString(1277019141)))
                SetGridCategory(4, Rst.Value(StringResources.GetCachedString(1277019161)))
                SetGridCategory(5, Rst.Value(StringResources.GetCachedString(1277019259)))
                SetGridCategory(6, Rst.Value(StringResources.GetCachedString(1277019218)))
                SetGridCategory(7, Rst.Value(StringResources.GetCachedString(1277019557)))
                SetGridCategory(8, Rst.Value(StringResources.GetCachedString(1277019522)))
                SetGridCategory(9, Rst.Value(StringResources.GetCachedString(1277019540)))
                SetGridCategory(10, Rst.Value(StringResources.GetCachedString(1277019642)))
                SetGridCategory(11, Rst.Value(StringResources.GetCachedString(1277019593)))

                ' The toggle handler is called explicitly after the checkbox is set. The range
                ' pickers are then loaded only when the flag is exactly 1, otherwise they keep
                ' their current values.
                Me.GetDateRangeCheckBox().Checked = Rst.ValueInteger(StringResources.GetCachedString(1277018194)) = 1
                OnDateRangeToggled(Nothing, Nothing)

                If Rst.ValueInteger(StringResources.GetCachedString(1277018194)) = 1 Then
                    Me.GetRangeStartDatePicker().Value = Rst.ValueDate(StringResources.GetCachedString(1277018205))
                    Me.GetRangeEndDatePicker().Value = Rst.ValueDate(StringResources.GetCachedString(1277018544))
                End If

                Me.GetInfoFlag().Signal(Visual.InfoFlag.Flags.Consulta)
            Else
                Me.GetNameTextBox().Text = String.Empty
                Me.GetActiveCheckBox().Checked = False
                Me.GetAliasTextBox().Text = String.Empty
                Me.GetAddressTextBox().Text = String.Empty
                Me.GetDistrictTextBox().Text = String.Empty
                Me.GetMarkedCheckBox().Checked = False
                Me.GetDescriptionTextBox().Text = String.Empty
                Me.GetCityTextBox().Text = String.Empty
                Me.GetSecondFilterTextBox().Text = String.Empty
                Me.GetFilterTextBox().Text = String.Empty
                Me.GetPhoneTextBox().Text = String.Empty
                Me.GetStreetTextBox().Text = String.Empty
                ' The birth date default is built as text from cached strings and today's month
                ' and year, then parsed with CDate under the current culture.
                Me.GetBirthDatePicker().Value = CDate(StringResources.GetCachedString(1276828391) & Today.Month & StringResources.GetCachedString(1276685616) & Today.Year)
                Me.GetNumberTextBox().Text = String.Empty
                Me.GetRegistryTextBox().Text = String.Empty
                Me.GetComplementTextBox().Text = String.Empty
                Me.GetDatePicker().Value = Today
                Me.GetStartDatePicker().Value = #1/1/1753#
                ' Fixed default positions: status at index 1 and city at index 0. Both assume the
                ' combos already hold at least that many items.
                Me.GetStatusComboBox().SelectedIndex = 1
                Me.GetEndDatePicker().Value = #1/1/1753#
                Me.GetIssueDatePicker().Value = #1/1/1753#
                Me.GetDueDatePicker().Value = #1/1/1753#
                Me.GetCityComboBox().SelectedIndex = 0
                Me.GetNeighborhoodTextBox().Text = String.Empty
                Me.GetZipCodeTextBox().Text = String.Empty
                Me.OnFieldChanged(Nothing, Nothing)
                Me.GetDependentCheckBox().Checked = False
                ' A new record starts with the fallback account code only when that feature check
                ' passes. Otherwise the box starts empty.
                If AccountingRules.IsFeatureEnabled2() Then
                    Me.GetAccountCodeTextBox().Text = AccountingRules.GetFallbackCode()
                Else
                    Me.GetAccountCodeTextBox().Text = String.Empty
                End If
                Me.GetEntryDateTextBox().Text = String.Empty
                Me.GetExitDateTextBox().Text = String.Empty
                Me.GetDepartmentTextBox().Text = String.Empty
                Me.GetFirstNoticeTextBox().Text = String.Empty
                Me.GetFirstNoticeEndTextBox().Text = String.Empty
                Me.GetSecondNoticeTextBox().Text = String.Empty
                Me.GetSecondNoticeEndTextBox().Text = String.Empty
                Me.GetNoticeTextBox().Text = String.Empty
                Me.GetPeriodTextBox().Text = StringResources.GetCachedString(1276649934)
                Me.GetVacationTextBox().Text = String.Empty
                Me.GetFirstPositionTextBox().Text = String.Empty
                Me.GetSecondPositionTextBox().Text = String.Empty
                Me.GetPreviousAdmissionTextBox().Text = String.Empty
                Me.GetPreviousDismissalTextBox().Text = String.Empty
                Me.GetFirstLeaveTextBox().Text = String.Empty
                Me.GetSecondLeaveTextBox().Text = String.Empty
                Me.GetThirdLeaveTextBox().Text = String.Empty

                Dim i As Short
                ' Unlike the load branch, which writes exactly rows 0 to 11, this loop covers
                ' however many rows the category grid currently has.
                For i = 0 To Me.GetCategoryGrid().Rows - 1
                    SetGridCategory(i, StringResources.GetCachedString(1276641573))
                Next

                Me.GetDateRangeCheckBox().Checked = False
                OnDateRangeToggled(Nothing, Nothing)

                Me.GetInfoFlag().Signal(Visual.InfoFlag.Flags.Novo)
            End If
            Rst = Nothing

            'atualizando o grid do arquivo
            Dim Flex As Visual.FlexGrid = Me.GetItemsGrid()
            ' The database object is passed to AddSql and then stored back into the session, so
            ' any change the grid makes to it is kept. This refill runs in both branches and uses
            ' the same Val-parsed code.
            Dim BD As Dados.BaseDadosX = AppSession.GetDatabase()

            Flex.AddSql(BD, StringResources.GetCachedString(1277018503) & CDbl(Val(Me.GetQuickSearchTextBox().Text)) & StringResources.GetCachedString(1277018488), False, True, False)
            AppSession.SetDatabase(BD)

            ' The first row is selected only when the refill produced rows, since setting Row on
            ' an empty grid would point at a row that does not exist.
            If Me.GetItemsGrid().Rows > 0 Then
                Me.GetItemsGrid().Row = 0
            End If
            Me.Enabled = True
            Me.GetInfoFlag().Disabled = False
        End If
    End Sub

    ''' <summary>
    ''' Gets the lookup form from the host, shows or activates it, and stores the possibly new
    ''' instance back in the host. Only when the show call returns True is the form's filter box
    ''' seeded with this form's name text.
    ''' </summary>
    Public Sub OpenItemLookup(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim Host As AppHost.FormHost = AppHost.AppSession
        Dim LookupForm As Form = Host.RecordEditorForm5()
        Dim X As Boolean = FormStateHelpers.ShowOrActivateForm(LookupForm, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.Normal, DialogResult.None)
        Host.SetRecordEditorForm5(LookupForm)
        If X Then
            AppHost.AppSession.RecordEditorForm5().GetFilterNameTextBox().Text = Me.GetNameTextBox().Text
        End If
    End Sub

    ''' <summary>
    ''' Same show-store-seed sequence as OpenItemLookup, but for the host's seventh editor form. Its
    ''' filter is seeded from the second filter box.
    ''' </summary>
    Public Sub OpenPersonLookup(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim Host As AppHost.FormHost = AppHost.AppSession
        Dim LookupForm As Form = Host.GetRecordEditorForm7()
        Dim X As Boolean = FormStateHelpers.ShowOrActivateForm(LookupForm, False, False, True, True, StringResources.GetCachedString(1276646850), DialogMode.Normal, DialogResult.None)
        Host.SetRecordEditorForm7(LookupForm)
        If X Then
            AppHost.AppSession.GetRecordEditorForm7().GetFilterNameTextBox().Text = Me.GetSecondFilterTextBox().Text
        End If
    End Sub

    ''' <summary>
    ''' Same sequence for the account form, seeding its filter from the filter box.
    ''' </summary>
    Public Sub OpenAccountLookup(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim Host As AppHost.FormHost = AppHost.AppSession
        Dim LookupForm As Form = Host.GetAccountForm()
        Dim X As Boolean = FormStateHelpers.ShowOrActivateForm(LookupForm, False, False, True, True, StringResources.GetCachedString(1276646888), DialogMode.Normal, DialogResult.None)
        Host.SetAccountForm(LookupForm)
        If X Then
            AppHost.AppSession.GetAccountForm().GetFilterNameTextBox().Text = Me.GetFilterTextBox().Text
        End If
    End Sub

    Private Sub ShowFieldValue(sender As Object, e As EventArgs)
        ' Reads one field from one table, using a condition that ends with Val of the name box, so
        ' non-numeric name text gives 0. The result is written into the search box.
        Me.GetSearchTextBox().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(Me.GetNameTextBox().Text), False)
    End Sub

    ''' <summary>
    ''' The name box is passed to the lookup dialog as an Object and then stored back with
    ''' SetNameTextBox, so the dialog can update or replace the target.
    ''' </summary>
    Private Sub EditLookupText(sender As Object, e As EventArgs)
        Dim Caption As String = StringResources.GetCachedString(1276646232)
        Dim Target As Object = Me.GetNameTextBox()
        FormStateHelpers.ShowLookupDialog(Caption, Target, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
        Me.SetNameTextBox(Target)
    End Sub

    ''' <summary>
    ''' Switches output to the printer, runs the same validation and print path as the preview
    ''' button, then sets output to Video regardless of the mode before the call.
    ''' </summary>
    Private Sub ProcessSave(sender As Object, e As EventArgs)
        AppSession.OutputMode = Visual.TiposSaida.Impressora
        ValidateAndOpenEditor(Me.GetPrintPreviewButton(), New EventArgs())
        AppSession.OutputMode = Visual.TiposSaida.Video
    End Sub

    Private Sub ValidateAndOpenEditor(sender As Object, e As EventArgs)
        ' Stops with a warning when no record exists for the Val-parsed quick-search code, so
        ' nothing is printed for an unsaved or unknown code.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276823411) & Val(Me.GetQuickSearchTextBox().Text), True, StringResources.GetCachedString(1276682617)) Then
            Geral.MsgBox(StringResources.GetCachedString(1277021826), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        If IsReadOnlyMode() Then
            Geral.MsgBox(StringResources.GetCachedString(1277021939), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        Dim ArrayCampos() As String = {StringResources.GetCachedString(1277021766)}
        ' The options dialog is given a single field. A result of -1 skips everything below, and 1
        ' runs the DayCalendar process for the current code. Any other result only brings the form
        ' back to the front and refocuses it.
        Dim NumComplemento As Integer = ReportHelper.ShowPrintOptions(ArrayCampos, Nothing, Me.Name, 0, 0, String.Empty, False)
        Dim Arquivo As DayCalendar = Nothing
        If NumComplemento <> -1 Then
            Arquivo = New DayCalendar
            If NumComplemento = 1 Then
                Arquivo.Process(CInt(Val(Me.GetQuickSearchTextBox().Text)))
            End If
            Arquivo = Nothing
            Me.BringToFront()
            Dim _ret As Control
            _ret = Me
            Visual.Forms.Foco(_ret, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Cell-edit handler for the items grid. Negative rows are ignored. Column 1 and column 6 each
    ''' open a lookup, and the chosen text is written one column to the left, into column 0 and
    ''' column 5. Cancelling a lookup sets cancel to True so the edit is rejected.
    ''' </summary>
    Private Sub SetRowItemText(ByVal row As Integer, ByVal col As Integer, ByRef cancel As Boolean)
        If row >= 0 Then
            Dim Item As Visual.ItemText, Item2 As Visual.ItemText
            Select Case col
                Case 1
                    Item = New Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), Item, StringResources.GetCachedString(1277022081), StringResources.GetCachedString(1277022191), AddressSearchForm.FieldSlot.None, String.Empty) Then
                        Me.GetItemsGrid().TextMatrix(row, 0) = Item.Text
                    Else
                        cancel = True
                    End If
                    Item = Nothing
                Case 6
                    Item = New Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    Item2 = New Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    ' The lookup receives a seven-slot array with the second item at slot 0 and
                    ' the first at slot 6. Its filter is built from column 0 with single quotes
                    ' doubled, so O'Neil becomes O''Neil inside the quoted text.
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646400), New Visual.ItemText() {Item2, Nothing, Nothing, Nothing, Nothing, Nothing, Item}, StringResources.GetCachedString(1277022170) & Replace(Me.GetItemsGrid().TextMatrix(row, 0), "'", "''") & StringResources.GetCachedString(1276645316), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                        Me.GetItemsGrid().TextMatrix(row, 5) = Item.Text
                    Else
                        cancel = True
                    End If
                    Item = Nothing
                    Item2 = Nothing
            End Select
        End If
    End Sub

    ''' <summary>
    ''' After a change in column 0, looks up that code and fills columns 2 and 3. When nothing is
    ''' found, both columns are cleared, so stale details never stay beside a new code.
    ''' </summary>
    Private Sub LoadRowDetails(ByVal row As Integer, ByVal col As Integer, ByVal changed As Boolean)
        If row >= 0 Then
            Select Case col
                Case 0
                    Dim Code As String = Me.GetItemsGrid().TextMatrix(row, 0)
                    Dim Rst As Dados.Recordset = Nothing
                    ' Single quotes in the code are doubled before it is placed between the cached
                    ' query fragments, which keeps the quoted literal intact.
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277021961) & Replace(Code, "'", "''") & StringResources.GetCachedString(1276645316), Rst, String.Empty, True, String.Empty, False) > 0 Then
                        Me.GetItemsGrid().TextMatrix(row, 2) = Rst.ValueStr(StringResources.GetCachedString(1276650351))
                        Me.GetItemsGrid().TextMatrix(row, 3) = Rst.ValueStr(StringResources.GetCachedString(1276843879))
                    Else
                        Me.GetItemsGrid().TextMatrix(row, 2) = String.Empty
                        Me.GetItemsGrid().TextMatrix(row, 3) = String.Empty
                    End If
                    Rst = Nothing
            End Select
        End If
    End Sub

    Private Sub LookupRowItem(ByVal row As Integer, ByVal col As Integer, ByVal itemName As String)
        ' The name is trimmed and lowercased before comparison, so "  ABC " is compared as "abc".
        Dim Key As String = LCase(Trim(itemName))
        If Key = StringResources.GetCachedString(1276646325) Then
            Dim Host As AppHost.FormHost = AppHost.AppSession
            Dim ItemForm As Form = Host.ProductForm()
            Dim X As Boolean = FormStateHelpers.ShowOrActivateForm(ItemForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, DialogResult.None)
            Host.SetProductForm(ItemForm)
            ' Column 0 of the row is copied into the product form's PhoneBox only when the form
            ' was shown and both row and col are non-negative. `And` evaluates both comparisons,
            ' which is harmless here.
            If X AndAlso (row >= 0 And col >= 0) Then
                AppHost.AppSession.ProductForm().PhoneBox.Text = Me.GetItemsGrid().TextMatrix(row, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps asking for a numeric code until one exists or the input dialog returns something other
    ''' than True. A found code is written to the quick-search box as its Val value. A missing code
    ''' clears the box and shows a warning before asking again.
    ''' </summary>
    Private Sub PromptForCode()
        Dim Valor As String = String.Empty
        Do While Visual.Forms.Digitar(StringResources.GetCachedString(1277022021), StringResources.GetCachedString(1277021345), Valor, 10, Visual.TiposDados.Numerico, False, String.Empty) = True
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276823411) & Val(Valor), True, StringResources.GetCachedString(1276682617)) Then
                Me.GetQuickSearchTextBox().Text = Val(Valor)
                Exit Sub
            Else
                Me.GetQuickSearchTextBox().Text = String.Empty
                Geral.MsgBox(StringResources.GetCachedString(1277021424), MsgBoxStyle.Exclamation, String.Empty)
            End If
        Loop
    End Sub

    Private Sub PromptForNumber()
        Dim ValorString As String = String.Empty
        ' The prompt text embeds the database's CarLike1 and CarLike characters, and both are also
        ' passed as the last argument of the input call.
        Do While Visual.Forms.Digitar(StringResources.GetCachedString(1277022021), StringResources.GetCachedString(1277021219) & AppSession.GetDatabase().CarLike1 & StringResources.GetCachedString(1277021581) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1277021540), ValorString, 10, Visual.TiposDados.Texto, False, AppSession.GetDatabase().CarLike & AppSession.GetDatabase().CarLike1) = True
            ' The entered text is resolved against the integer Val of the name box. Only a
            ' positive id counts as found and is written to the quick-search box. Zero or less
            ' shows a warning and repeats the prompt.
            Dim ValorInt As Integer = InstallmentData.LookupIdByCode(CInt(Val(Me.GetNameTextBox().Text)), ValorString, True)
            If ValorInt > 0 Then
                Me.GetQuickSearchTextBox().Text = ValorInt
                Exit Sub
            Else
                Geral.MsgBox(StringResources.GetCachedString(1277021525), MsgBoxStyle.Exclamation, String.Empty)
            End If
        Loop
    End Sub
End Class
