' Loads a stored record into the edit form, recomputes its totals from the item grid, colours the
' status box and prints the record. LoadRecord queries the record by the id in IdTextBox and fills
' the header controls from that row, or with defaults when no row comes back. It then loads the
' item grid and finishes by calling RecalculateTotals and RefreshFields. The shared IsDirty flag
' fixes the order: LoadRecord sets it first, so RecalculateTotals returns at once and
' RefreshFields skips its grid fill while controls are being filled, and clears it just before the
' totals are rebuilt. PrintDocument prints only when a row for the id already exists in the
' checked table.
Imports NORRARA.Numeros
Imports NORRARA.Dados
Imports System.Math
Imports NORRARA.Visual
Imports NORRARA

Partial Public NotInheritable Class RecordEditForm4
    Inherits Form

    ''' <summary>
    ''' Fills the whole form for the id in IdTextBox. The form and StatusFlag stay disabled for the
    ''' whole load and are enabled again at the end, and IsDirty stays True until the grid is
    ''' loaded.
    ''' </summary>
    Public Sub LoadRecord()
        Dim record As Recordset = Nothing
        Dim database As BaseDadosX
        Dim sql As String
        Dim errorText As String = String.Empty
        Dim index As Integer
        Dim validityDays As Integer
        Dim entityId As Integer
        Dim itemCode As String

        ' While LockButton is checked, the current contents are kept and nothing is reloaded.
        If LockButton.Checked Then Exit Sub

        Me.Enabled = False
        StatusFlag.Disabled = True
        IsDirty = True
        database = AppSession.GetDatabase()
        ' The id is appended through Val, so a blank or non-numeric IdTextBox puts 0 into the SQL,
        ' never raw text. A positive result from TBExecutaSql is taken as a found row held in
        ' record.
        sql = StringResources.GetCachedString(1276126583) & Val(IdTextBox.Text)
        If database.TBExecutaSql(sql, record, errorText, True, String.Empty, False) > 0 Then
            ' When HasFullAccess is true and the logged-in user differs from the user stored on
            ' the record, the form is enabled again, a message is shown and ResetNewCode runs in
            ' place of loading the record.
            If AccessControl.HasFullAccess() AndAlso AppSession.Session.Logger.CurrentUserId() <> Val(record.Value(StringResources.GetCachedString(1276682506))) Then
                Me.Enabled = True
                IsDirty = False
                AccessControl.ShowInfo(StringResources.GetCachedString(1276125866))
                ResetNewCode(NewButton, New System.EventArgs)
                Exit Sub
            End If
            GetFilterTextBox.Text = record.Value(StringResources.GetCachedString(1276126527))
            ReferenceTextBox.Text = record.Value(StringResources.GetCachedString(1276644303))
            GetObservationTextBox.Text = record.Value(StringResources.GetCachedString(1276853379))
            StartDatePicker.Value = record.ValueDate(StringResources.GetCachedString(1276822729))
            InfoTextBox.Text = record.Value(StringResources.GetCachedString(1276848371))
            EndDatePicker.Value = record.ValueDate(StringResources.GetCachedString(1276824631))
            OwnerTextBox.Text = record.Value(StringResources.GetCachedString(1276682548))
            EntityIdTextBox.Text = record.Value(StringResources.GetCachedString(1276685264))
            ' RefreshFields runs the entity lookup, which overwrites name, description, detail,
            ' user code, input and category. The assignments below run after it, so the record's
            ' own stored values win. Because IsDirty is still True, the grid fill inside
            ' RefreshFields is skipped here.
            RefreshFields(True, True, True)
            ' A record with no entity id but a non-blank stored name puts that name back into
            ' EntityNameTextBox, replacing whatever the lookup left there.
            If Val(record.Value(StringResources.GetCachedString(1276685264))) = 0 AndAlso Trim(record.Value(StringResources.GetCachedString(1276853852))) <> "" Then
                EntityNameTextBox.Text = record.Value(StringResources.GetCachedString(1276853852))
            End If
            EntityDetailTextBox.Text = record.Value(StringResources.GetCachedString(1276698553))
            GetDescriptionTextBox.Text = record.Value(StringResources.GetCachedString(1276685597))
            GetCategoryComboBox.SelectedIndex = Visual.Forms.LocalizaItemCombo(GetCategoryComboBox, Val(record.Value(StringResources.GetCachedString(1276848566))), True, True, -1)
            UserCodeTextBox.Text = record.Value(StringResources.GetCachedString(1276682506))
            InputBox.Text = record.Value(StringResources.GetCachedString(1276684804))
            TypeComboBox.Enabled = False
            TypeComboBox.Enabled = False
            ' If the first type field is nonzero, the combo is searched for the item whose
            ' ItemData equals it; with no match the current selection stays. A zero falls back to
            ' LocalizaItemCombo on the second type field.
            If Val(record.Value(StringResources.GetCachedString(1276684334))) <> 0 Then
                For index = 0 To TypeComboBox.Items.Count - 1
                    If Val(Visual.Forms.ItemData(TypeComboBox, index)) = Val(record.Value(StringResources.GetCachedString(1276684334))) Then
                        TypeComboBox.SelectedIndex = index
                        Exit For
                    End If
                Next
            Else
                TypeComboBox.SelectedIndex = Visual.Forms.LocalizaItemCombo(TypeComboBox, Val(record.Value(StringResources.GetCachedString(1277120663))), True, True, -1)
            End If
            TypeComboBox.Enabled = True
            ' Checked is set while the box is disabled. The box is then enabled only when
            ' AccountingRules.IsSettingThreeEnabled returns true, so the stored value still shows
            ' when it may not be changed.
            EnableCheck.Enabled = False
            EnableCheck.Checked = (Val(record.Value(StringResources.GetCachedString(1277120643))) <> 0)
            EnableCheck.Enabled = AccountingRules.IsSettingThreeEnabled()
            ' Stored amounts are shown through FormatTwoDecimals. All the total boxes, but not the
            ' three extra charges, are replaced by RecalculateTotals at the end of this method
            ' once IsDirty is cleared.
            ExtraCharge2TextBox.Text = ReportHelper.FormatTwoDecimals(record.Value(StringResources.GetCachedString(1276852153)), String.Empty)
            ExtraCharge1TextBox.Text = ReportHelper.FormatTwoDecimals(record.Value(StringResources.GetCachedString(1276852110)), String.Empty)
            ExtraCharge3TextBox.Text = ReportHelper.FormatTwoDecimals(record.Value(StringResources.GetCachedString(1276852194)), String.Empty)
            SecondaryTotalTextBox.Text = ReportHelper.FormatTwoDecimals(record.Value(StringResources.GetCachedString(1277124150)), String.Empty)
            PrimaryTotalTextBox.Text = ReportHelper.FormatTwoDecimals(record.Value(StringResources.GetCachedString(1276119412)), String.Empty)
            ItemsTotalTextBox.Text = ReportHelper.FormatTwoDecimals(record.Value(StringResources.GetCachedString(1276119368)), String.Empty)
            PortionTotalTextBox.Text = ReportHelper.FormatTwoDecimals(record.Value(StringResources.GetCachedString(1276119388)), String.Empty)
            PercentTotalTextBox.Text = ReportHelper.FormatTwoDecimals(record.Value(StringResources.GetCachedString(1277124201)), String.Empty)
            GrandTotalTextBox.Text = ReportHelper.FormatTwoDecimals(record.Value(StringResources.GetCachedString(1276893796)), String.Empty)
            SummaryTotalTextBox.Text = GrandTotalTextBox.Text
            DateCheckBox.Checked = (Val(record.Value(StringResources.GetCachedString(1276126501))) <> 0)
            ' ToggleDateFields is called directly with DateCheckBox as sender, so the date
            ' controls follow the loaded checkbox state before OptionalDatePicker is set.
            ToggleDateFields(DateCheckBox, New System.EventArgs)
            OptionalDatePicker.Value = record.ValueDate(StringResources.GetCachedString(1276126677))
            StatusTextBox.Text = record.Value(StringResources.GetCachedString(1276879526))
            StatusFlag.Signal(InfoFlag.Flags.None)
        Else
            ' No row was found, so the form is prepared for a new record with default values.
            GetFilterTextBox.Text = String.Empty
            StartDatePicker.Value = Today
            ' The validity period comes from a session setting, and Val reads a missing or
            ' non-numeric value as 0. Any value of 0 or less falls back to 30 days: an empty
            ' setting gives today plus 30, and a setting of 45 gives today plus 45.
            validityDays = CInt(Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276653831), StringResources.GetCachedString(1276125942))))
            EndDatePicker.Value = Today.AddDays(If(validityDays <= 0, 30, validityDays))
            ' The reference is seeded from a single field read through TBLerCampoTabela, trimmed
            ' of spaces.
            ReferenceTextBox.Text = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276125889), False))
            GetObservationTextBox.Text = String.Empty
            InfoTextBox.Text = String.Empty
            ' A new record's owner is taken from a field of the current user.
            OwnerTextBox.Text = AppSession.Session.Logger.GetUserField(StringResources.GetCachedString(1276682548))
            EntityIdTextBox.Text = String.Empty
            RefreshFields(True, True, True)
            EntityDetailTextBox.Text = String.Empty
            GetDescriptionTextBox.Text = String.Empty
            ' The default category is the item matching AccountingRules.ReadConfigCount.
            GetCategoryComboBox.SelectedIndex = Visual.Forms.LocalizaItemCombo(GetCategoryComboBox, AccountingRules.ReadConfigCount(), True, True, -1)
            UserCodeTextBox.Text = String.Empty
            InputBox.Text = String.Empty
            TypeComboBox.Enabled = False
            ' A new record starts on the fourth type item, and EnableCheck starts checked under
            ' the same enable rule as a loaded record.
            TypeComboBox.SelectedIndex = 3
            TypeComboBox.Enabled = True
            EnableCheck.Enabled = False
            EnableCheck.Checked = True
            EnableCheck.Enabled = AccountingRules.IsSettingThreeEnabled()
            ' Every amount box starts from the same cached string run through FormatTwoDecimals.
            ExtraCharge1TextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            ExtraCharge3TextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            SecondaryTotalTextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            PrimaryTotalTextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            ItemsTotalTextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            PortionTotalTextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            PercentTotalTextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            ExtraCharge2TextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            GrandTotalTextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            SummaryTotalTextBox.Text = GrandTotalTextBox.Text
            DateCheckBox.Checked = False
            ToggleDateFields(DateCheckBox, New System.EventArgs)
            OptionalDatePicker.Value = #1/1/1753#
            StatusTextBox.Text = StringResources.GetCachedString(1276122624)
            ' A new record signals ok, while a loaded record signals None.
            StatusFlag.Signal(InfoFlag.Flags.ok)
        End If

        database = AppSession.GetDatabase()
        ' The grid is loaded for the same id as the header, and the database object is handed back
        ' to the session after AddSql.
        ItemsGrid.AddSql(database, StringResources.GetCachedString(1276125913) & Val(IdTextBox.Text) & StringResources.GetCachedString(1276891556), False, True, False)
        AppSession.SetDatabase(database)

        ' Redraw stays off while each row is passed to SetRowReadOnlyState, gets column 12 from
        ' AccountingRules.ReadTableField for its code and the form's entity id, and has column 13
        ' turned into a StatusCatalog label.
        ItemsGrid.AutoRedraw = False
        entityId = CInt(Val(EntityIdTextBox.Text))
        For index = 0 To ItemsGrid.Rows - 1
            itemCode = ItemsGrid.TextMatrix(index, 0)
            SetRowReadOnlyState(index)
            ItemsGrid.SetValue(index, 12, AccountingRules.ReadTableField(itemCode, entityId))
            ' Val reads a label that does not start with digits as 0, so this conversion relies on
            ' column 13 still holding the numeric code as loaded.
            ItemsGrid.SetValue(index, 13, StatusCatalog.StatusLabel(CType(Val(ItemsGrid.TextMatrix(index, 13)), StatusCode)))
        Next
        ItemsGrid.AutoRedraw = True
        ' IsDirty must be cleared before RecalculateTotals, which returns immediately while it is
        ' True. The totals are then rebuilt from the grid just loaded, and RefreshFields only
        ' restyles the entity name box.
        IsDirty = False
        RecalculateTotals()
        RefreshFields(False, True, False)
        If ItemsGrid.Rows > 0 Then ItemsGrid.Row = 0
        Me.Enabled = True
        StatusFlag.Disabled = False
    End Sub

    ''' <summary>
    ''' Each check is a case-insensitive substring match on the status text. The two yellow texts
    ''' are tested first, so a status containing both a yellow text and the red text turns yellow.
    ''' Any other status goes back to the standard control colour.
    ''' </summary>
    Private Sub HighlightStatusText(ByVal sender As Object, ByVal e As System.EventArgs)
        If InStr(1, StatusTextBox.Text, StringResources.GetCachedString(1276122363), CompareMethod.Text) > 0 Or InStr(1, StatusTextBox.Text, StringResources.GetCachedString(1276122309), CompareMethod.Text) > 0 Then
            StatusTextBox.BackColor = Color.Yellow
        ElseIf InStr(1, StatusTextBox.Text, StringResources.GetCachedString(1277108690), CompareMethod.Text) > 0 Then
            StatusTextBox.BackColor = Color.Red
        Else
            StatusTextBox.BackColor = SystemColors.Control
        End If
    End Sub

    ''' <summary>
    ''' This handler reruns every RefreshFields step, including the grid fill when IsDirty is False.
    ''' </summary>
    Private Sub ReloadFields(ByVal sender As Object, ByVal e As System.EventArgs)
        RefreshFields(True, True, True)
    End Sub

    ''' <summary>
    ''' With loadEntity set, the entity named by EntityIdTextBox is fetched and its name,
    ''' description, detail, user code, input and category are copied. If no row is found, only the
    ''' name and input are cleared and the first category is selected; description, detail and user
    ''' code keep their values.
    ''' </summary>
    Private Sub RefreshFields(ByVal loadEntity As Boolean, ByVal updateStyle As Boolean, ByVal refreshGrid As Boolean)
        Dim entityRecord As Recordset = Nothing
        Dim database As BaseDadosX
        Dim sql As String
        Dim errorText As String = String.Empty

        If loadEntity Then
            database = AppSession.GetDatabase()
            sql = StringResources.GetCachedString(1276122324) & Val(EntityIdTextBox.Text)
            If database.TBExecutaSql(sql, entityRecord, errorText, True, String.Empty, False) > 0 Then
                EntityNameTextBox.Text = entityRecord.Value(StringResources.GetCachedString(1276645214))
                GetDescriptionTextBox.Text = entityRecord.Value(StringResources.GetCachedString(1276685597))
                EntityDetailTextBox.Text = entityRecord.Value(StringResources.GetCachedString(1276698553))
                UserCodeTextBox.Text = entityRecord.Value(StringResources.GetCachedString(1276682506))
                InputBox.Text = entityRecord.Value(StringResources.GetCachedString(1276684804))
                GetCategoryComboBox.SelectedIndex = Visual.Forms.LocalizaItemCombo(GetCategoryComboBox, Val(entityRecord.Value(StringResources.GetCachedString(1277120983))), True, True, -1)
            Else
                EntityNameTextBox.Text = String.Empty
                InputBox.Text = String.Empty
                GetCategoryComboBox.SelectedIndex = 0
            End If
            entityRecord = Nothing
        End If
        If updateStyle Then
            ' An entity id of 0, which includes blank text, makes the name a free-typed field
            ' styled like InputBox. Any other id makes it read-only, skipped by Tab and styled
            ' like DisplayTextBox.
            If Val(EntityIdTextBox.Text) = 0 Then
                EntityNameTextBox.BackColor = InputBox.BackColor
                EntityNameTextBox.ReadOnly = False
                EntityNameTextBox.TabStop = True
            Else
                EntityNameTextBox.BackColor = DisplayTextBox.BackColor
                EntityNameTextBox.ReadOnly = True
                EntityNameTextBox.TabStop = False
            End If
        End If
        If refreshGrid Then
            ' Column 12 is refilled through FillGridColumnFromField only while IsDirty is False.
            ' This keeps the early calls from LoadRecord away from a grid that is not loaded yet.
            If Not IsDirty Then Call FormStateHelpers.FillGridColumnFromField(ItemsGrid, CInt(Val(EntityIdTextBox.Text)), 12, 0)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every total box from the item grid, and returns without changes while IsDirty is
    ''' True. Rows whose column 11 is 3 are left out of all totals.
    ''' </summary>
    Public Sub RecalculateTotals()
        Dim row As Short
        Dim amount As Double
        Dim percentTotal As Double
        Dim otherTotal As Double
        Dim baseTotal As Double
        Dim rate As Double
        Dim percentValue As Double
        Dim itemPercent As Double
        Dim grandTotal As Double
        Dim portionTotal As Double
        Dim itemCode As String
        Dim percentBase As Double
        Dim isPerUnit As Boolean

        If IsDirty Then Exit Sub
        grandTotal = 0
        otherTotal = 0
        baseTotal = 0
        percentTotal = 0
        portionTotal = 0

        For row = 0 To CShort(ItemsGrid.Rows - 1)
            If Val(ItemsGrid.TextMatrix(row, 11)) <> 3 Then
                ' Column 8 holds the row amount and column 9 a percentage. percentBase is computed
                ' from the complement, 100 minus that percentage, together with the amount.
                amount = ValEx(ItemsGrid.TextMatrix(row, 8), TiposNumerosValEx.Padrao)
                percentBase = CalculaBasePercentual(100 - ValEx(ItemsGrid.TextMatrix(row, 9), TiposNumerosValEx.Padrao), amount)
                itemCode = Trim(ItemsGrid.TextMatrix(row, 0))
                ' The item code is put into the lookup with its single quotes doubled. A looked-up
                ' value of 0, or an empty one that Val reads as 0, adds the amount to baseTotal;
                ' any other value adds it to otherTotal.
                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(itemCode, "'", "''") & StringResources.GetCachedString(1276645316), False)) = 0 Then
                    baseTotal += amount
                Else
                    otherTotal += amount
                    ' An extra value is computed only when column 14 is non-empty, and it stays 0
                    ' while FiscalItemRules.IsFeatureEnabled returns true.
                    If ItemsGrid.TextMatrix(row, 14) <> "" Then
                        rate = 0
                        percentValue = 0
                        If FiscalItemRules.IsFeatureEnabled() Then
                            rate = 0
                            percentValue = 0
                        Else
                            ' GetPreviousBalance gives the rate for the column 14 code, and
                            ' isPerUnit is read after the call to choose the formula.
                            rate = FiscalItemRules.GetPreviousBalance(ItemsGrid.TextMatrix(row, 14), String.Empty, 0, True, isPerUnit)
                            If isPerUnit Then
                                ' In the per-unit case the result is column 5 times the rate,
                                ' rounded to 2 places: for example, 3 × 1.25 gives 3.75.
                                percentValue = Round(ValEx(ItemsGrid.TextMatrix(row, 5), TiposNumerosValEx.Padrao) * rate, 2)
                            Else
                                ' Otherwise the item's percentage from ResolveDefaultValue, called
                                ' with 100, is applied to the amount through CalculaPercentual.
                                ' The rate is then applied to that result the same way.
                                itemPercent = FiscalItemRules.ResolveDefaultValue(itemCode, 100)
                                itemPercent = CalculaPercentual(amount, itemPercent, False, False)
                                percentValue = CalculaPercentual(itemPercent, rate, False, False)
                            End If
                        End If
                        percentTotal += percentValue
                    End If
                End If
                ' grandTotal collects every counted row's amount, whether it went to baseTotal or
                ' otherTotal, so before the extras it equals the items total.
                grandTotal += amount
                ' For example, with column 9 at 10, percentBase comes from
                ' CalculaBasePercentual(90, amount) and 10% of it is added here.
                portionTotal += (percentBase * (ValEx(ItemsGrid.TextMatrix(row, 9), TiposNumerosValEx.Padrao) / 100))
            End If
        Next

        ' Example: counted amounts of 100 and 50, extra charges of 5, 0 and 0, and a percentTotal
        ' of 7.5 give an items total of 150 and a grand total of 162.5 before formatting. ValEx
        ' reads each extra charge box as typed.
        ItemsTotalTextBox.Text = ReportHelper.FormatTwoDecimals(otherTotal + baseTotal, String.Empty)
        SecondaryTotalTextBox.Text = ReportHelper.FormatTwoDecimals(otherTotal, String.Empty)
        PrimaryTotalTextBox.Text = ReportHelper.FormatTwoDecimals(baseTotal, String.Empty)
        PortionTotalTextBox.Text = ReportHelper.FormatTwoDecimals(portionTotal, String.Empty)
        PercentTotalTextBox.Text = ReportHelper.FormatTwoDecimals(percentTotal, String.Empty)
        GrandTotalTextBox.Text = ReportHelper.FormatTwoDecimals(grandTotal + ValEx(ExtraCharge1TextBox.Text, TiposNumerosValEx.Padrao) + ValEx(ExtraCharge2TextBox.Text, TiposNumerosValEx.Padrao) + ValEx(ExtraCharge3TextBox.Text, TiposNumerosValEx.Padrao) + percentTotal, String.Empty)
        SummaryTotalTextBox.Text = GrandTotalTextBox.Text
    End Sub

    ''' <summary>
    ''' If no row for IdTextBox exists in the checked table, a message is shown and nothing else
    ''' happens.
    ''' </summary>
    Private Sub PrintDocument(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim builder As ReportBuilder2
        Dim options As Object
        Dim menuItems As String()
        Dim choice As Integer
        Dim printOption0, printOption1, printOption2, printOption3, printOption4, printOption5 As Boolean

        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276124616), StringResources.GetCachedString(1276823411) & Val(IdTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
            Geral.MsgBox(StringResources.GetCachedString(1276122112), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        Else
            ' The six option entries exist only when the grid has rows. With options left as
            ' Nothing, all six flags stay False.
            If ItemsGrid.Rows > 0 Then
                options = New String() {StringResources.GetCachedString(1276122218), StringResources.GetCachedString(1276126044), StringResources.GetCachedString(1276125315), StringResources.GetCachedString(1276125413), StringResources.GetCachedString(1276125401), StringResources.GetCachedString(1276125234)}
            Else
                options = Nothing
            End If
            menuItems = New String() {StringResources.GetCachedString(1276125207), StringResources.GetCachedString(1276125309), StringResources.GetCachedString(1276125610), StringResources.GetCachedString(1276125596)}
            choice = ReportHelper.ShowPrintOptions(menuItems, options, Me.Name, 0, 0, String.Empty, False)
            ' A choice of -1 ends without printing. Otherwise each option entry is read as a flag
            ' that is True only when its value is 1.
            If choice <> -1 Then
                If Not IsNothing(options) Then
                    printOption0 = Val(Validacoes.NaoNulo(options(0), String.Empty, False)) = 1
                    printOption1 = Val(Validacoes.NaoNulo(options(1), String.Empty, False)) = 1
                    printOption2 = Val(Validacoes.NaoNulo(options(2), String.Empty, False)) = 1
                    printOption3 = Val(Validacoes.NaoNulo(options(3), String.Empty, False)) = 1
                    printOption4 = Val(Validacoes.NaoNulo(options(4), String.Empty, False)) = 1
                    printOption5 = Val(Validacoes.NaoNulo(options(5), String.Empty, False)) = 1
                End If
                builder = New ReportBuilder2
                ' The preview is first opened in Rapida mode for choice 2 and in Normal mode for
                ' any other choice; each case below then opens it again in its own mode.
                ReportHelper.ShowPrintPreview(If(choice = 2, ModosImpressao.Rapida, ModosImpressao.Normal))

                ' Choices 4, 3 and 2 fill a Rapida preview with BuildDocumentHtml, BuildReportHtml
                ' and BuildPaginatedReport respectively. Choice 1 uses Normal mode and passes
                ' AddPage two BuildReport results, built with False and then True as second
                ' argument. Any other choice only gets the preview opened above.
                Select Case choice
                    Case 4
                        ReportHelper.ShowPrintPreview(ModosImpressao.Rapida)
                        ' Each case sets the copy count from EntityIdTextBox and sets a cached
                        ' title before adding its page, then finishes output in the mode it
                        ' opened.
                        AppHost.AppSession.PrintPreviewForm().CopyCount = CInt(Val(EntityIdTextBox.Text))
                        AppHost.AppSession.PrintPreviewForm()._documentTitle = StringResources.GetCachedString(1276924842)
                        AppHost.AppSession.PrintPreviewForm().AddPage(builder.BuildDocumentHtml(CInt(Val(IdTextBox.Text)), printOption1, printOption0, printOption2, printOption3, printOption4, printOption5), String.Empty, True, False)
                        builder = Nothing
                        ReportHelper.FinishPrintOutput(ModosImpressao.Rapida, True, False, False, String.Empty, False)
                    Case 3
                        ReportHelper.ShowPrintPreview(ModosImpressao.Rapida)
                        AppHost.AppSession.PrintPreviewForm().CopyCount = CInt(Val(EntityIdTextBox.Text))
                        AppHost.AppSession.PrintPreviewForm()._documentTitle = StringResources.GetCachedString(1276924842)
                        AppHost.AppSession.PrintPreviewForm().AddPage(builder.BuildReportHtml(CInt(Val(IdTextBox.Text)), printOption1, printOption0, printOption2, printOption3, printOption4, printOption5), String.Empty, True, False)
                        builder = Nothing
                        ReportHelper.FinishPrintOutput(ModosImpressao.Rapida, True, False, False, String.Empty, False)
                    Case 2
                        ReportHelper.ShowPrintPreview(ModosImpressao.Rapida)
                        AppHost.AppSession.PrintPreviewForm().CopyCount = CInt(Val(EntityIdTextBox.Text))
                        AppHost.AppSession.PrintPreviewForm()._documentTitle = StringResources.GetCachedString(1276924842)
                        AppHost.AppSession.PrintPreviewForm().AddPage(builder.BuildPaginatedReport(CInt(Val(IdTextBox.Text)), printOption1, printOption0, False, printOption2, printOption3, printOption4, printOption5), String.Empty, True, False)
                        builder = Nothing
                        ReportHelper.FinishPrintOutput(ModosImpressao.Rapida, True, False, False, String.Empty, False)
                    Case 1
                        ReportHelper.ShowPrintPreview(ModosImpressao.Normal)
                        AppHost.AppSession.PrintPreviewForm().CopyCount = CInt(Val(EntityIdTextBox.Text))
                        AppHost.AppSession.PrintPreviewForm()._documentTitle = StringResources.GetCachedString(1276924842)
                        AppHost.AppSession.PrintPreviewForm().AddPage(builder.BuildReport(CInt(Val(IdTextBox.Text)), False, printOption1, printOption0, printOption2, printOption3, printOption4, printOption5), builder.BuildReport(CInt(Val(IdTextBox.Text)), True, printOption1, printOption0, printOption2, printOption3, printOption4, printOption5), True, False)
                        builder = Nothing
                        ReportHelper.FinishPrintOutput(ModosImpressao.Normal, True, False, False, String.Empty, False)
                End Select
                builder = Nothing
                ' After any choice other than -1, the form is brought back to the front and given
                ' focus again.
                Me.BringToFront()
                Visual.Forms.Foco(Me, True, True)
            End If
        End If
    End Sub

End Class
