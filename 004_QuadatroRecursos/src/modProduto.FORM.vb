' Fills the form from one database row selected by the text in PhoneBox, or clears every field
' when no row comes back, then rebuilds a summary text, a grid and dependent control states from
' the same key. LoadRecord is the entry point: it disables the form and StatusFlag, runs the main
' query, copies columns into controls and calls the toggle handlers so dependent fields follow the
' loaded check states. It re-enables everything in a Finally block. Both branches end in the same
' tail, which refreshes visibility, reloads FlexGrid44 and updates the result text. The two event
' handlers only route selection and value changes to UpdateFieldVisibility.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual

Partial Public NotInheritable Class ProductForm
    Inherits Form

    ''' <summary>
    ''' Does nothing while LockCheck is checked, so a locked form keeps what is on screen. Otherwise
    ''' every path, including a thrown exception, ends in the Finally block that restores Me.Enabled
    ''' and StatusFlag.Disabled.
    ''' </summary>
    Private Sub LoadRecord()
        ' Declared outside the Try so the Finally block can release it on every path.
        Dim record As Recordset = Nothing

        If LockCheck.Checked = False Then
            ' The form and the flag are disabled first so user input and flag events stay out
            ' while controls are being rewritten.
            Me.Enabled = False
            StatusFlag.Disabled = True
            Try

            Dim database As BaseDadosX = AppSession.GetDatabase()
            Dim sql As String

            ' The key is the raw PhoneBox text with each single quote doubled, so a value like
            ' O'Neil is sent as O''Neil inside the quoted literal. The component query and the
            ' grid query below use the same escaping.
            sql = StringResources.GetCachedString(1275609717) & Replace(PhoneBox.Text, "'", "''") & StringResources.GetCachedString(1276645316)
            Dim summary As String
            ' Starts empty and is compared with the empty string in the clearing branch after the
            ' query has run.
            Dim errorText As String = [String].Empty

            ' Only a returned count above zero fills the form. A zero count and a failed query
            ' both fall through to the clearing branch.
            If database.TBExecutaSql(sql, record, errorText, True, String.Empty, False) > 0 Then
                ' TypeCombo is set and ConfigureTabVisibility is run before any other field, so
                ' the tabs for the loaded type are in place while the rest is filled.
                ' CStr(Val(...)) normalizes the stored value before the combo lookup: "007"
                ' becomes "7" and an empty column becomes "0".
                TypeCombo.SelectedIndex = Forms.LocalizaItemCombo(TypeCombo, CStr(Val(record.Value(StringResources.GetCachedString(1276843665)))), True, True, -1)
                Call ConfigureTabVisibility()

                BirthDatePicker.Value = record.ValueDate(StringResources.GetCachedString(1276824611))

                ZipBox.Text = record.Value(StringResources.GetCachedString(1276650351))
                ContactPhoneBox.Text = record.Value(StringResources.GetCachedString(1276645010))
                ContactTitleBox.Text = record.Value(StringResources.GetCachedString(1275607895))
                ContactEmailBox.Text = record.Value(StringResources.GetCachedString(1275607919))
                NameBox.Text = record.Value(StringResources.GetCachedString(1276648922))
                EmailBox.Text = record.Value(StringResources.GetCachedString(1276644303))
                ' _cachedKey takes a column that no control shows; the clearing branch resets it
                ' to empty.
                _cachedKey = record.Value(StringResources.GetCachedString(1275607872))
                NoteBox.Text = record.Value(StringResources.GetCachedString(1276843879))
                PeriodEndBox.Text = record.Value(StringResources.GetCachedString(1277124632))
                ' This period value is read as a Double and converted with CStr, while
                ' PeriodEndBox above takes the column text as it is.
                PeriodStartBox.Text = CStr(record.ValueDouble(StringResources.GetCachedString(1277128603), 9))
                AddressBox.Text = record.Value(StringResources.GetCachedString(1276685207))
                DescriptionBox2.Text = record.Value(StringResources.GetCachedString(1275607211))
                CodeBox2.Text = record.Value(StringResources.GetCachedString(1276843817))
                RegistrationBox.Text = record.Value(StringResources.GetCachedString(1276826705))
                OrderMultipleBox.Text = record.Value(StringResources.GetCachedString(1276842207))
                ContactPersonBox.Text = record.Value(StringResources.GetCachedString(1276842962))
                StartBox.Text = record.Value(StringResources.GetCachedString(1276842785))
                FilterBox.Text = record.Value(StringResources.GetCachedString(1276145889))
                ' Flag columns are read with Val and compared with zero. Any non-zero number,
                ' including negatives or 2, checks the box, and empty text leaves it unchecked.
                BlockedCheck.Checked = Val(record.Value(StringResources.GetCachedString(1276842031))) <> 0
                CheckBox25.Checked = Val(record.Value(StringResources.GetCachedString(1276375855))) <> 0
                ' The toggle handler is called directly right after the assignment so the controls
                ' it governs follow the loaded value. The same pairing is used for CheckBox16 and
                ' CheckBox15 and again in the clearing branch.
                OnSecondaryToggled(CheckBox25, New System.EventArgs)
                CheckBox16.Checked = Val(record.Value(StringResources.GetCachedString(1276375907))) <> 0
                OnPeriodToggled(CheckBox16, New System.EventArgs)
                RangeCheck.Checked = Val(record.Value(StringResources.GetCachedString(1277137222))) <> 0
                RangeStartBox.Text = ReportHelper.FormatTwoDecimalsMasked(record.Value(StringResources.GetCachedString(1277120765)), String.Empty)

                Dim code As Short = CShort(Val(record.Value(StringResources.GetCachedString(1276843262))))
                ' A single non-zero digit gets a cached suffix appended and is parsed back to
                ' Short, so 5 becomes "5" plus that suffix. Zero, values of 10 or more, and
                ' negatives such as -3 (whose CStr "-3" has length 2) pass through unchanged.
                If code < 10 And code <> 0 And Len(CStr(code) & "") = 1 Then code = CShort(CStr(code) & StringResources.GetCachedString(1276648305))
                ' The code is mapped through MapToLegacyCode before the lookup. Its second
                ' argument is true unless the column that also drives CheckBox12 equals exactly 1.
                ComboBox24.SelectedIndex = Forms.LocalizaItemCombo(ComboBox24, CStr(AccountingRules.MapToLegacyCode(code, Val(record.Value(StringResources.GetCachedString(1277124750))) <> 1, True, False, False)), True, True, -1)

                StatusCombo.SelectedIndex = Forms.LocalizaItemCombo(StatusCombo, CStr(Val(record.Value(StringResources.GetCachedString(1276650324)))), True, True, -1)
                ExtraBox.Text = record.Value(StringResources.GetCachedString(1277124882))
                SuffixBox.Text = record.ValueStr(StringResources.GetCachedString(1277124962))
                OwnerBox.Text = record.ValueStr(StringResources.GetCachedString(1277124978))
                DateTimePicker56.Value = record.ValueDate(StringResources.GetCachedString(1276340626))
                TextBox47.Text = ReportHelper.FormatQuantityCell(record.Value(StringResources.GetCachedString(1277140707)), String.Empty, False)
                TextBox48.Text = ReportHelper.FormatQuantityCell(record.Value(StringResources.GetCachedString(1277140728)), String.Empty, False)
                ' TextBox48 stays editable unless PriceRecalculator reports the same key as
                ' Blocked. The clearing branch always makes it editable again.
                TextBox48.ReadOnly = PriceRecalculator.GetStatus(PhoneBox.Text) = RecordStatus.Blocked
                NotesBox.Text = ReportHelper.FormatUnitCell(record.Value(StringResources.GetCachedString(1277148570)), String.Empty, True)
                WidthBox.Text = ReportHelper.FormatQuantityCell(record.Value(StringResources.GetCachedString(1276343470)), String.Empty, True)
                ' CheckBox58 is derived from the formatted width text, not from a column of its
                ' own. Any value above zero checks it, and text that ValEx cannot read counts as
                ' 0.
                CheckBox58.Checked = Numeros.ValEx(WidthBox.Text, 0) > 0
                ' Unlike the <>0 flags, this one, WeightPricingCheck and CreditCheck are checked
                ' only when the value is exactly 1, so a stored 2 leaves them clear.
                SecondaryCheck.Checked = Val(record.Value(StringResources.GetCachedString(1276370695))) = 1
                WeightCostBox.Text = ReportHelper.FormatFourDecimals(CStr(record.ValueDouble(StringResources.GetCachedString(1276370715), 9)), String.Empty)
                WeightPriceBox.Text = ReportHelper.FormatFourDecimals(CStr(record.ValueDouble(StringResources.GetCachedString(1276370802), 9)), String.Empty)
                WeightPricingCheck.Checked = Val(record.Value(StringResources.GetCachedString(1276369932))) = 1
                TextBox53.Text = ReportHelper.FormatQuantityCell(record.Value(StringResources.GetCachedString(1276989496)), String.Empty, True)
                TextBox52.Text = ReportHelper.FormatQuantityCell(record.Value(StringResources.GetCachedString(1276989445)), String.Empty, True)
                TextBox51.Text = ReportHelper.FormatQuantityCell(record.Value(StringResources.GetCachedString(1276989462)), String.Empty, True)
                TextBox50.Text = ReportHelper.FormatQuantityCell(record.Value(StringResources.GetCachedString(1276989539)), String.Empty, True)
                TextBox49.Text = ReportHelper.FormatQuantityCell(record.Value(StringResources.GetCachedString(1276989548)), String.Empty, True)
                TextBox55.Text = ReportHelper.FormatQuantityCell(record.Value(StringResources.GetCachedString(1277095414)), String.Empty, False)
                ' Cost, payment term, discount and credit limit are shown with three decimals;
                ' TextBox21, TextBox20, TextBox14 and TextBox13 use four.
                CostBox.Text = Formatacao.Formata_Numeros(record.ValueDouble(StringResources.GetCachedString(1276842868), 9), 3, False, String.Empty)
                PaymentTermBox.Text = Formatacao.Formata_Numeros(record.ValueDouble(StringResources.GetCachedString(1276155664), 9), 3, False, String.Empty)
                DiscountBox.Text = Formatacao.Formata_Numeros(record.ValueDouble(StringResources.GetCachedString(1276155677), 9), 3, False, String.Empty)
                CreditLimitBox.Text = Formatacao.Formata_Numeros(record.ValueDouble(StringResources.GetCachedString(1277019325), 9), 3, False, String.Empty)
                TextBox22.Text = ReportHelper.FormatTwoDecimalsMasked(record.Value(StringResources.GetCachedString(1276842649)), String.Empty)
                TextBox21.Text = Formatacao.Formata_Numeros(record.ValueDouble(StringResources.GetCachedString(1276842694), 9), 4, False, String.Empty)
                TextBox20.Text = Formatacao.Formata_Numeros(record.ValueDouble(StringResources.GetCachedString(1276842981), 9), 4, False, String.Empty)
                TextBox17.Text = record.Value(StringResources.GetCachedString(1276842564))
                TextBox38.Text = record.Value(StringResources.GetCachedString(1276854102))
                MainCodeBox.Text = CStr(Val(record.Value(StringResources.GetCachedString(1277125448))))
                RangeEndBox.Text = record.Value(StringResources.GetCachedString(1277124988))

                ' The column is upper-cased before the comparison, so the case of the stored text
                ' does not matter. A match with the first cached string selects index 1 and a
                ' match with the second selects index 2; anything else, including empty, selects
                ' 0.
                Select Case UCase(record.ValueStr(StringResources.GetCachedString(1277124939)))
                    Case StringResources.GetCachedString(1277018737)
                        CategoryCombo.SelectedIndex = 1
                    Case StringResources.GetCachedString(1276989734)
                        CategoryCombo.SelectedIndex = 2
                    Case Else
                        CategoryCombo.SelectedIndex = 0
                End Select

                CategoryCodeBox.Text = record.ValueStr(StringResources.GetCachedString(1277124955))
                DateBox.Text = record.ValueStr(StringResources.GetCachedString(1277085990))
                AccountBox.Text = record.ValueStr(StringResources.GetCachedString(1275607236))
                SequenceBox.Text = CStr(Val(record.Value(StringResources.GetCachedString(1277125464))))
                StockCheck.Checked = Val(record.Value(StringResources.GetCachedString(1276843162))) <> 0
                CheckBox12.Checked = Val(record.Value(StringResources.GetCachedString(1277124750))) <> 0
                CheckBox36.Checked = Val(record.Value(StringResources.GetCachedString(1277116795))) <> 0
                CheckBox15.Checked = Val(record.Value(StringResources.GetCachedString(1276842512))) <> 0
                ToggleDetailFields(CheckBox15, New System.EventArgs)
                TextBox14.Text = Formatacao.Formata_Numeros(record.ValueDouble(StringResources.GetCachedString(1277085856), 9), 4, False, String.Empty)
                TextBox13.Text = Formatacao.Formata_Numeros(record.ValueDouble(StringResources.GetCachedString(1277086546), 9), 4, False, String.Empty)
                TextBox54.Text = ReportHelper.FormatQuantityCell(record.Value(StringResources.GetCachedString(1276843849)), String.Empty, True)
                SupplierBox.Text = ReportHelper.FormatQuantityCell(record.Value(StringResources.GetCachedString(1275610017)), String.Empty, True)
                TextBox1.Text = ReportHelper.FormatTwoDecimalsMasked(record.Value(StringResources.GetCachedString(1277124786)), String.Empty)
                ActiveCheck.Checked = Val(record.Value(StringResources.GetCachedString(1276950367))) <> 0
                CheckBox43.Checked = Val(record.Value(StringResources.GetCachedString(1275607226))) <> 0
                CreditCheck.Checked = Val(record.Value(StringResources.GetCachedString(1277019650))) = 1
                PrintCheck.Checked = Val(record.Value(StringResources.GetCachedString(1276951138))) <> 0
                PostalBox.Text = ReportHelper.FormatUnitCell(record.Value(StringResources.GetCachedString(1276842210)), String.Empty, False)
                CountryBox.Text = ReportHelper.FormatUnitCell(record.Value(StringResources.GetCachedString(1276842161)), String.Empty, False)

                ' The family lookup runs only when this flag column equals 1. Any other value
                ' resets FamilyCombo to its first item.
                If record.ValueInteger(StringResources.GetCachedString(1275607273)) = 1 Then
                    FamilyCombo.SelectedIndex = Forms.LocalizaItemCombo(FamilyCombo, CStr(record.ValueInteger(StringResources.GetCachedString(1275607184))), True, False, 1)
                Else
                    FamilyCombo.SelectedIndex = 0
                End If

                ' summary collects everything StatusBox will show: an access or item section,
                ' followed by an optional component list.
                summary = String.Empty

                ' When FeatureFlags denies access, or when no components are counted, the same
                ' fixed cached text is appended instead of figures.
                If Not AppSession.Session.FeatureFlags.HasAccess(True, True) Then
                    summary = summary & StringResources.GetCachedString(1275610036)
                Else
                    Dim componentCount As Integer = 0
                    Dim totalValue As Double
                    Dim weightedTotal As Double

                    ' componentCount starts at 0 and is passed into SumByCategory, and the
                    ' detailed text is built only when it is above zero afterwards. totalValue and
                    ' weightedTotal are both computed from the PhoneBox key with the Standard
                    ' method.
                    totalValue = AppHelpers.SumByCategory(PhoneBox.Text, PriceRecalculator.CalcMethod.Standard, componentCount, 0, String.Empty)
                    weightedTotal = AppHelpers.ComputeWeightedTotal(PhoneBox.Text, 1, PriceRecalculator.CalcMethod.Standard, False)
                    If componentCount > 0 Then
                        Dim itemNames() As String = Nothing
                        ' itemNames starts as Nothing and is handed to BuildOrderedItems. Its
                        ' entries are then joined with a cached separator and added to the summary
                        ' with both totals at two decimals and the count.
                        Call AppHelpers.BuildOrderedItems(itemNames, Nothing, 0, False)
                        summary = summary & StringResources.GetCachedString(1275610000) & Join(itemNames, StringResources.GetCachedString(1276647805)) & _
                            StringResources.GetCachedString(1275609966) & ReportHelper.FormatTwoDecimals(CStr(totalValue), String.Empty) & _
                            StringResources.GetCachedString(1276640621) & CStr(componentCount) & _
                            StringResources.GetCachedString(1275609935) & ReportHelper.FormatTwoDecimals(CStr(weightedTotal), String.Empty) & _
                            StringResources.GetCachedString(1275609266)
                    Else
                        summary = summary & StringResources.GetCachedString(1275610036)
                    End If
                End If

                Dim components As Recordset = Nothing
                Dim componentDatabase As BaseDadosX = AppSession.GetDatabase()
                ' A second query on the same key lists related rows. The header is added once,
                ' then each row adds a cached prefix and one column value, so three rows give the
                ' header plus three entries. No rows add nothing.
                Dim componentSql As String = StringResources.GetCachedString(1276640603) & Replace(PhoneBox.Text, "'", "''") & StringResources.GetCachedString(1276639971)

                If componentDatabase.TBExecutaSql(componentSql, components, [String].Empty, True, String.Empty, False) > 0 Then
                    summary = summary & StringResources.GetCachedString(1275609321)
                    While Not components.EOF
                        summary = summary & StringResources.GetCachedString(1276639762) & components.ValueStr(StringResources.GetCachedString(1276978317))
                        components.MoveNext()
                    End While
                End If
                ' The recordset reference is released once the loop has read it to EOF.
                components = Nothing

                StatusBox.Text = summary

                ' The caret is moved to the start with nothing selected, so StatusBox opens at the
                ' top of the text without highlighted text.
                If Len(summary) > 0 Then
                    StatusBox.SelectionStart = 0
                    StatusBox.SelectionLength = 0
                End If

                ' _cachedContext receives three address columns from the row; the clearing branch
                ' blanks the same three.
                _cachedContext.Street = record.Value(StringResources.GetCachedString(1276491451))
                _cachedContext.ZipCode = record.Value(StringResources.GetCachedString(1276491414))
                _cachedContext.City = record.Value(StringResources.GetCachedString(1276491500))

                StatusFlag.Signal()
            Else
                'Limpeza de tela
                ContactPhoneBox.Text = [String].Empty
                ContactTitleBox.Text = [String].Empty
                ContactEmailBox.Text = [String].Empty
                ' The birth date is reset to today, while DateTimePicker56 further down is reset
                ' to 1/1/1753, the default minimum the DateTimePicker control accepts.
                BirthDatePicker.Value = Today
                OrderMultipleBox.Text = [String].Empty
                RegistrationBox.Text = [String].Empty
                ' TextBox20 and TextBox21 are reset to the same cached default text rather than to
                ' empty, and NotesBox gets a different cached default.
                TextBox20.Text = StringResources.GetCachedString(1277091914)
                CheckBox15.Checked = False
                Call ToggleDetailFields(CheckBox15, New System.EventArgs)
                TextBox14.Text = [String].Empty
                TextBox13.Text = [String].Empty
                ActiveCheck.Checked = False
                CheckBox43.Checked = False
                ZipBox.Text = [String].Empty
                NameBox.Text = [String].Empty
                EmailBox.Text = [String].Empty

                _cachedKey = [String].Empty
                NoteBox.Text = [String].Empty
                PeriodEndBox.Text = [String].Empty
                PeriodStartBox.Text = [String].Empty
                AddressBox.Text = [String].Empty
                DescriptionBox2.Text = [String].Empty
                CodeBox2.Text = [String].Empty
                ContactPersonBox.Text = [String].Empty
                StartBox.Text = [String].Empty
                FilterBox.Text = [String].Empty
                BlockedCheck.Checked = False
                StatusCombo.SelectedIndex = 0
                ExtraBox.Text = [String].Empty
                SuffixBox.Text = [String].Empty
                OwnerBox.Text = [String].Empty

                ' TypeCombo returns to its first item and ConfigureTabVisibility runs again so the
                ' tabs match the reset type.
                TypeCombo.SelectedIndex = 0
                Call ConfigureTabVisibility()

                DateTimePicker56.Value = #1/1/1753#

                TextBox47.Text = [String].Empty
                TextBox48.Text = [String].Empty
                TextBox48.ReadOnly = False
                NotesBox.Text = StringResources.GetCachedString(1276651315)
                CheckBox58.Checked = False
                WidthBox.Text = [String].Empty
                SecondaryCheck.Checked = False
                WeightCostBox.Text = [String].Empty
                WeightPriceBox.Text = [String].Empty
                WeightPricingCheck.Checked = False
                TextBox53.Text = [String].Empty
                TextBox52.Text = [String].Empty
                TextBox51.Text = [String].Empty
                TextBox50.Text = [String].Empty
                TextBox49.Text = [String].Empty
                TextBox55.Text = [String].Empty
                CheckBox25.Checked = False
                Call OnSecondaryToggled(CheckBox25, New System.EventArgs)
                CheckBox16.Checked = False
                Call OnPeriodToggled(CheckBox16, New System.EventArgs)
                TextBox22.Text = [String].Empty
                RangeCheck.Checked = False
                ' OnRangeToggled is called with no sender and no event arguments after RangeCheck
                ' is cleared, so it must not depend on either.
                Call OnRangeToggled(Nothing, Nothing)
                RangeStartBox.Text = [String].Empty
                ComboBox24.SelectedIndex = 0
                TextBox21.Text = StringResources.GetCachedString(1277091914)
                TextBox17.Text = [String].Empty
                TextBox38.Text = [String].Empty
                MainCodeBox.Text = [String].Empty
                RangeEndBox.Text = [String].Empty
                CategoryCombo.SelectedIndex = 0
                CategoryCodeBox.Text = [String].Empty
                DateBox.Text = [String].Empty
                SequenceBox.Text = [String].Empty
                StockCheck.Checked = False
                CheckBox12.Checked = False
                CheckBox36.Checked = False
                CreditCheck.Checked = False
                PrintCheck.Checked = False
                PostalBox.Text = [String].Empty
                CountryBox.Text = [String].Empty
                StatusBox.Text = [String].Empty
                CostBox.Text = [String].Empty
                PaymentTermBox.Text = [String].Empty
                DiscountBox.Text = [String].Empty
                CreditLimitBox.Text = [String].Empty
                TextBox54.Text = [String].Empty
                SupplierBox.Text = [String].Empty
                TextBox1.Text = [String].Empty
                FamilyCombo.SelectedIndex = 0
                AccountBox.Text = [String].Empty

                _cachedContext.Street = [String].Empty
                _cachedContext.City = [String].Empty
                _cachedContext.ZipCode = [String].Empty

                ' Not-found is signalled with Desconhecido, a failed query (its error already shown
                ' by TBExecutaSql) with Erro. A found record signals without a flag at 182.
                StatusFlag.Signal(If(errorText <> [String].Empty, InfoFlag.Flags.Erro, InfoFlag.Flags.Desconhecido))
            End If

            ' From here both branches share one tail, which runs whether or not a row was found.
            Call UpdateFieldVisibility()
            ' ZoomTrack is reset to 1 on every load.
            ZoomTrack.Value = 1
            Call RefreshSequence(Nothing, Nothing)

            Dim gridDatabase As BaseDadosX = AppSession.GetDatabase()
            ' FlexGrid44 is filled from gridDatabase with a query on the same escaped key. The
            ' connection is then passed back through SetDatabase, and UpdateFieldVisibility runs
            ' again after the grid contents change.
            Call FlexGrid44.AddSql(gridDatabase, StringResources.GetCachedString(1275609089) & Replace(PhoneBox.Text, "'", "''") & StringResources.GetCachedString(1275609588), False, True, False)
            Call AppSession.SetDatabase(gridDatabase)
            Call UpdateFieldVisibility()
            ' RunRowCommand runs with 0, 0 and a cached command text on every load, found or not,
            ' and then UpdateResultText refreshes the result text.
            Call RunRowCommand(0, 0, StringResources.GetCachedString(1275610366))
            Call UpdateResultText()

            Finally
                ' Runs even when a query or a control assignment throws, so the form and
                ' StatusFlag are re-enabled in every case. With no Catch block, the exception
                ' itself still propagates to the caller.
                Me.Enabled = True
                record = Nothing
                StatusFlag.Disabled = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Both handlers ignore sender and e and only recompute field visibility, so any control whose
    ''' change affects which fields show can be wired to them.
    ''' </summary>
    Private Sub OnSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call UpdateFieldVisibility()
    End Sub

    Private Sub OnValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call UpdateFieldVisibility()
    End Sub

End Class
