' Validates and saves the record edited on this form when OnSaveClick runs. After an access check,
' the handler runs a long chain of guard checks against the form's controls and database lookups;
' a failed check shows a message, moves focus to the offending control and leaves without writing
' anything. Findings that should not block the save are gathered in a warnings string and shown
' once, just before the write. The main record is then written with TBGravaRegistro, and only if
' that returns True are the dependent data refreshed: ledger totals, an accounting entry, a log
' line, two SQL statements and the item rows rebuilt from the grid. The form is disabled during
' the write, and the InfoFlag reports the outcome afterwards.
Partial Public NotInheritable Class RecordEditForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every validation branch below follows the same shape: show an exclamation box, sometimes
    ''' switch the tab page, pass the control to Foco, store it back through the matching setter,
    ''' then Exit Sub. Because the checks run in a fixed order, the user sees only the first failing
    ''' rule on each click, and no database write happens until every blocking check has passed.
    ''' </summary>
    Public Sub OnSaveClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim focusControl As Control
        Dim rowIndex As Integer
        ' Filled by LookupNameAndId in the duplicate check and compared, case-insensitively, with
        ' the number text.
        Dim existingName As String = String.Empty
        ' Stays empty unless the duplicate rule matches. It is handed to TBGravaRegistro, and
        ' whether it is blank also decides one of that call's Boolean arguments.
        Dim duplicateWarning As String = String.Empty
        ' Collects notices that do not block the save. ValidateRecordName receives it and may add
        ' to it, and each later append puts a separator in front only when something is already
        ' there. Example: the first notice is stored alone, and the second becomes separator plus
        ' notice.
        Dim warnings As String = String.Empty

        ' Receives the result set of the TBExecutaSql query in the warnings section and is set
        ' back to Nothing right after its value is read.
        Dim rs As NORRARA.Dados.Recordset = Nothing

        ' The whole handler depends on this check; when CheckAccess returns False, nothing is
        ' validated, written or re-enabled here.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646869), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then

            ' The quick-search box is the only control passed to the required-field check, paired
            ' with a single caption from the resource table. Later steps use its numeric value as
            ' the record key in every filter.
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276823421)}, New NORRARA.Visual.TextBox() {GetQuickSearchTextBox()}, True) Then

                ' Val reads only the leading numeric part of the text, so "", "abc" and "0" all
                ' give 0 and are rejected here. "12x" gives 12 and passes.
                If Val(GetQuickSearchTextBox().Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277016035), MsgBoxStyle.Exclamation, String.Empty)
                    focusControl = GetQuickSearchTextBox()
                    NORRARA.Visual.Forms.Foco(focusControl, True, True)
                    SetQuickSearchTextBox(CType(focusControl, NORRARA.Visual.TextBox))
                    Exit Sub
                End If

                ' The name box's numeric value is joined to a resource prefix to build the lookup
                ' filter. A name that Val reads as 0 is still looked up, as 0.
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(GetNameTextBox().Text), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276940464), MsgBoxStyle.Exclamation, String.Empty)
                    focusControl = GetNameTextBox()
                    NORRARA.Visual.Forms.Foco(focusControl, True, True)
                    SetNameTextBox(CType(focusControl, NORRARA.Visual.TextBox))
                    Exit Sub
                End If
                ' Single quotes in the text are doubled before the text goes between the
                ' resource-string delimiters, so O'Brien is sent as O''Brien and stays one literal
                ' inside the filter.
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276764337), StringResources.GetCachedString(1276648071) & Replace(GetSecondFilterTextBox().Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277016028), MsgBoxStyle.Exclamation, String.Empty)
                    focusControl = GetSecondFilterTextBox()
                    NORRARA.Visual.Forms.Foco(focusControl, True, True)
                    SetCodeTextBox2(CType(focusControl, NORRARA.Visual.TextBox))
                    Exit Sub
                End If

                ' This check and the next one both build the same filter from the filter box. The
                ' record must exist first, because the next step reads one of its fields.
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276765666), StringResources.GetCachedString(1276648071) & Replace(GetFilterTextBox().Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277015822), MsgBoxStyle.Exclamation, String.Empty)
                    focusControl = GetFilterTextBox()
                    NORRARA.Visual.Forms.Foco(focusControl, True, True)
                    SetFilterTextBox(CType(focusControl, NORRARA.Visual.TextBox))
                    Exit Sub
                End If
                ' A stored field value of exactly 1 blocks the save. Missing or other values pass,
                ' since Val of an empty read is 0.
                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276765666), StringResources.GetCachedString(1276648071) & Replace(GetFilterTextBox().Text, "'", "''") & StringResources.GetCachedString(1276645316), False)) = 1 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277015931), MsgBoxStyle.Exclamation, String.Empty)
                    focusControl = GetFilterTextBox()
                    NORRARA.Visual.Forms.Foco(focusControl, True, True)
                    SetFilterTextBox(CType(focusControl, NORRARA.Visual.TextBox))
                    Exit Sub
                End If

                ' Read once and reused in every later branch that picks messages, limits or rules
                ' by mode.
                Dim isReadOnly As Boolean = IsReadOnlyMode()

                ' When the record is read-only or the active box is ticked, the finishing box is
                ' cleared without any message and the save goes on. Otherwise the extra finishing
                ' rules below must hold.
                If GetFinishingCheckBox().Checked Then
                    If isReadOnly OrElse GetActiveCheckBox().Checked Then
                        GetFinishingCheckBox().Checked = False
                    Else
                        ' Finishing is allowed only when the city combo's leading number is
                        ' exactly 1 or 98. For example, a value of 2, or an empty combo read as 0,
                        ' is refused.
                        If Val(GetCityComboBox().Text) <> 1 AndAlso Val(GetCityComboBox().Text) <> 98 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277015173), MsgBoxStyle.Exclamation, String.Empty)
                            GetMainTabControl().SelectedTab = GetSearchTabPage()
                            focusControl = GetFinishingCheckBox()
                            NORRARA.Visual.Forms.Foco(focusControl, True, True)
                            SetFinishingCheckBox(CType(focusControl, NORRARA.Visual.CheckBox))
                            Exit Sub
                        End If

                        ' The second finishing condition comes from ShouldCheckOption; a False
                        ' result blocks the save with its own message.
                        If Not ShouldCheckOption() Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277015263), MsgBoxStyle.Exclamation, String.Empty)
                            GetMainTabControl().SelectedTab = GetSearchTabPage()
                            focusControl = GetFinishingCheckBox()
                            NORRARA.Visual.Forms.Foco(focusControl, True, True)
                            SetFinishingCheckBox(CType(focusControl, NORRARA.Visual.CheckBox))
                            Exit Sub
                        End If
                    End If
                End If

                ' Captured after the possible silent clear above, so everything after this line,
                ' including the value written to the first field, sees the corrected state.
                Dim hasFinishing As Boolean = GetFinishingCheckBox().Checked

                Dim amount As Double = 0
                ' amount starts at 0 and is passed together with the filter text. The code
                ' returned here feeds the payment-mode checks, the ledger line and the accounting
                ' entry after the save. An empty code skips the whole block that follows.
                Dim code As String = InstallmentData.ReadCodeAndAmount(GetFilterTextBox().Text, amount)
                Dim codeInfo As String = String.Empty

                If code <> String.Empty Then

                    ' The payment mode is looked up per name value, and it pairs with the
                    ' finishing box: the corte mode forbids finishing and the acabamento mode
                    ' requires it.
                    Dim mode As InstallmentData.PaymentMode = InstallmentData.GetPaymentModeFor(CInt(Val(GetNameTextBox().Text)))
                    GetItemsGrid().FindRow(0, code, Nothing, True)
                    If mode = InstallmentData.PaymentMode.corte Then
                        If hasFinishing Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277015114), MsgBoxStyle.Exclamation, String.Empty)
                            GetMainTabControl().SelectedTab = GetSearchTabPage()
                            focusControl = GetFinishingCheckBox()
                            NORRARA.Visual.Forms.Foco(focusControl, True, True)
                            SetFinishingCheckBox(CType(focusControl, NORRARA.Visual.CheckBox))
                            Exit Sub
                        End If
                    End If
                    If mode = InstallmentData.PaymentMode.acabamento AndAlso Not hasFinishing Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277015398), MsgBoxStyle.Exclamation, String.Empty)
                        GetMainTabControl().SelectedTab = GetSearchTabPage()
                        focusControl = GetFinishingCheckBox()
                        NORRARA.Visual.Forms.Foco(focusControl, True, True)
                        SetFinishingCheckBox(CType(focusControl, NORRARA.Visual.CheckBox))
                        Exit Sub
                    End If
                    ' The field read with the escaped code is kept as codeInfo and passed only to
                    ' ValidateAndSaveRecord after a successful save.
                    codeInfo = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277014561), StringResources.GetCachedString(1276646325), StringResources.GetCachedString(1276688218) & Replace(code, "'", "''") & StringResources.GetCachedString(1276645316), False)
                End If

                ' These date, parent and number checks run only when IsDirty is False and the
                ' active box is unticked. Otherwise the handler goes straight to the checks that
                ' always run.
                If Not IsDirty AndAlso Not GetActiveCheckBox().Checked Then

                    ' Dates at or before 1/1/1753 are treated as unset throughout this handler.
                    ' The message is built from three pieces, and the middle piece depends on
                    ' isReadOnly.
                    If GetStartDatePicker().Value <= #1/1/1753# Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014579) & If(isReadOnly, StringResources.GetCachedString(1277008879), StringResources.GetCachedString(1277014588)) & StringResources.GetCachedString(1277014544), MsgBoxStyle.Exclamation, String.Empty)
                        GetMainTabControl().SelectedIndex = 0
                        focusControl = GetStartDatePicker()
                        NORRARA.Visual.Forms.Foco(focusControl, True, True)
                        SetStartDatePicker(CType(focusControl, NORRARA.Visual.DatePicker))
                        Exit Sub
                    End If

                    ' The end date counts only when the picker shows no checkbox or its box is
                    ' ticked. NaoNulo maps a missing value to the 1/1/1753 sentinel, and the check
                    ' fails only when both dates are real and the end is earlier. Example: start 1
                    ' Mar and end 1 Feb is rejected, while end left at the sentinel passes. All
                    ' operands are evaluated, because And and Or do not short-circuit.
                    If (Not GetEndDatePicker().ShowCheckBox Or GetEndDatePicker().Checked) And NORRARA.Validacoes.NaoNulo(GetEndDatePicker().Value, #1/1/1753#, False) < GetStartDatePicker().Value And NORRARA.Validacoes.NaoNulo(GetEndDatePicker().Value, #1/1/1753#, False) <> #1/1/1753# And GetStartDatePicker().Value <> #1/1/1753# Then
                        If isReadOnly Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014625), MsgBoxStyle.Exclamation, String.Empty)
                        Else
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014975), MsgBoxStyle.Exclamation, String.Empty)
                        End If
                        GetMainTabControl().SelectedIndex = 0
                        focusControl = GetEndDatePicker()
                        NORRARA.Visual.Forms.Foco(focusControl, True, True)
                        SetEndDatePicker(CType(focusControl, NORRARA.Visual.DatePicker))
                        Exit Sub
                    End If

                    ' In read-only mode, a nonzero parent code must point to an existing record
                    ' whose linked field matches the name value; a parent code of 0 skips both
                    ' checks.
                    If isReadOnly Then
                        If Val(GetParentCodeTextBox().Text) <> 0 Then
                            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276771995), StringResources.GetCachedString(1276823411) & Val(GetParentCodeTextBox().Text), True, StringResources.GetCachedString(1276682617)) Then
                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014977), MsgBoxStyle.Exclamation, String.Empty)
                                GetMainTabControl().SelectedIndex = 0
                                focusControl = GetParentCodeTextBox()
                                NORRARA.Visual.Forms.Foco(focusControl, True, True)
                                SetParentCodeTextBox(CType(focusControl, NORRARA.Visual.TextBox))
                                Exit Sub
                            End If

                            ' Both sides go through Val, so "7" and "7.0" compare equal, and a
                            ' missing field reads as 0.
                            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276771995), StringResources.GetCachedString(1276823411) & Val(GetParentCodeTextBox().Text), False)) <> Val(GetNameTextBox().Text) Then
                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014785), MsgBoxStyle.Exclamation, String.Empty)
                                GetMainTabControl().SelectedIndex = 0
                                focusControl = GetParentCodeTextBox()
                                NORRARA.Visual.Forms.Foco(focusControl, True, True)
                                SetParentCodeTextBox(CType(focusControl, NORRARA.Visual.TextBox))
                                Exit Sub
                            End If
                        End If
                    Else
                        ' Outside read-only mode, these rules apply only when the city value is 1
                        ' or less, which includes an empty combo. The number box must hold
                        ' non-blank text.
                        If Val(GetCityComboBox().Text) <= 1 Then
                            If Trim(GetNumberTextBox().Text) = String.Empty Then
                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014858), MsgBoxStyle.Exclamation, String.Empty)
                                GetMainTabControl().SelectedIndex = 0
                                focusControl = GetNumberTextBox()
                                NORRARA.Visual.Forms.Foco(focusControl, True, True)
                                SetNumberTextBox(CType(focusControl, NORRARA.Visual.TextBox))
                                Exit Sub
                            End If
                            ' ValidateRecordName gets the quick-search key, the phone text, the
                            ' main date, a flag that is True only when the city is exactly 1, and
                            ' the shared warnings string. On False, no message box is raised here;
                            ' focus simply moves to the phone box.
                            If Not InstallmentData.ValidateRecordName(CInt(Val(GetQuickSearchTextBox().Text)), False, GetPhoneTextBox().Text, GetDatePicker().Value, Val(GetCityComboBox().Text) = 1, warnings) Then
                                focusControl = GetPhoneTextBox()
                                NORRARA.Visual.Forms.Foco(focusControl, True, True)
                                SetPhoneTextBox(CType(focusControl, NORRARA.Visual.TextBox))
                                Exit Sub
                            End If
                        End If
                    End If
                End If

                ' This check runs in every state. It rejects a due date earlier than the middle
                ' date only when neither one is the 1/1/1753 sentinel.
                If GetDueDatePicker().Value < GetMiddleDatePicker().Value AndAlso GetMiddleDatePicker().Value <> #1/1/1753# AndAlso GetDueDatePicker().Value <> #1/1/1753# Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014192), MsgBoxStyle.Exclamation, String.Empty)
                    GetMainTabControl().SelectedIndex = 0
                    focusControl = GetMiddleDatePicker()
                    NORRARA.Visual.Forms.Foco(focusControl, True, True)
                    SetMiddleDatePicker(CType(focusControl, NORRARA.Visual.DatePicker))
                    Exit Sub
                End If

                ' The main date is always required. The message wraps the title label's current
                ' text between two resource pieces.
                If GetDatePicker().Value <= #1/1/1753# Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014579) & GetTitleLabel().Text & StringResources.GetCachedString(1277014544), MsgBoxStyle.Exclamation, String.Empty)
                    GetMainTabControl().SelectedIndex = 0
                    focusControl = GetDatePicker()
                    NORRARA.Visual.Forms.Foco(focusControl, True, True)
                    SetDatePicker(CType(focusControl, DateTimePicker))
                    Exit Sub
                End If

                ' With the period box ticked, the end must be strictly after the start, so equal
                ' dates are rejected too.
                If GetPeriodCheckBox().Checked AndAlso GetPeriodEndDatePicker().Value <= GetPeriodStartDatePicker().Value Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014266), MsgBoxStyle.Exclamation, String.Empty)
                    GetMainTabControl().SelectedIndex = 0
                    focusControl = GetPeriodEndDatePicker()
                    NORRARA.Visual.Forms.Foco(focusControl, True, True)
                    SetPeriodEndDatePicker(CType(focusControl, NORRARA.Visual.DatePicker))
                    Exit Sub
                End If

                ' Clearing these boxes before the neighborhood checks matters: Val("") is 0, so
                ' for an active record the whole neighborhood block below is skipped, and the
                ' cleared values are what get saved.
                If GetActiveCheckBox().Checked Then
                    GetNeighborhoodTextBox().Text = String.Empty
                    GetZipCodeTextBox().Text = String.Empty
                    GetPhoneTextBox().Text = String.Empty
                    GetCityComboBox().SelectedIndex = 0
                End If

                ' The neighborhood block runs only when that box holds a nonzero number. Each
                ' lookup adds the neighborhood value and, from here on, the zip value to the
                ' filter text.
                If Val(GetNeighborhoodTextBox().Text) <> 0 Then
                    ' This lookup pairs the neighborhood value with the name value, and finding a
                    ' match blocks the save, which is the reverse of most checks above.
                    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1276823411) & Val(GetNeighborhoodTextBox().Text) & StringResources.GetCachedString(1277014020) & Val(GetNameTextBox().Text), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014046), MsgBoxStyle.Exclamation, String.Empty)
                        focusControl = GetNameTextBox()
                        NORRARA.Visual.Forms.Foco(focusControl, True, True)
                        SetNameTextBox(CType(focusControl, NORRARA.Visual.TextBox))
                        Exit Sub
                    End If

                    ' The neighborhood and zip pair must exist, and the next check reuses the same
                    ' filter with one more condition appended whose match is refused.
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277014104), StringResources.GetCachedString(1276823411) & Val(GetNeighborhoodTextBox().Text) & StringResources.GetCachedString(1276989803) & Val(GetZipCodeTextBox().Text), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014453), MsgBoxStyle.Exclamation, String.Empty)
                        GetMainTabControl().SelectedIndex = 0
                        focusControl = GetNeighborhoodTextBox()
                        NORRARA.Visual.Forms.Foco(focusControl, True, True)
                        SetNeighborhoodTextBox(CType(focusControl, NORRARA.Visual.TextBox))
                        Exit Sub
                    End If
                    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277014104), StringResources.GetCachedString(1276823411) & Val(GetNeighborhoodTextBox().Text) & StringResources.GetCachedString(1276989803) & Val(GetZipCodeTextBox().Text) & StringResources.GetCachedString(1277014510), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014480), MsgBoxStyle.Exclamation, String.Empty)
                        GetMainTabControl().SelectedIndex = 0
                        focusControl = GetNeighborhoodTextBox()
                        NORRARA.Visual.Forms.Foco(focusControl, True, True)
                        SetNeighborhoodTextBox(CType(focusControl, NORRARA.Visual.TextBox))
                        Exit Sub
                    End If

                    ' A field read from the neighborhood and zip record is passed to
                    ' IsAllowedForMode with the limit 82 in read-only mode and 80 otherwise.
                    If Not InstallmentData.IsAllowedForMode(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276978317), StringResources.GetCachedString(1277014104), StringResources.GetCachedString(1276823411) & Val(GetNeighborhoodTextBox().Text) & StringResources.GetCachedString(1276989803) & Val(GetZipCodeTextBox().Text), False), If(isReadOnly, 82, 80)) Then

                        ' The message is chosen by GetPaymentMode, which takes no argument here,
                        ' unlike the per-name lookup used earlier.
                        If InstallmentData.GetPaymentMode() = InstallmentData.PaymentMode.corte Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014399), MsgBoxStyle.Exclamation, String.Empty)
                        Else
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277017840), MsgBoxStyle.Exclamation, String.Empty)
                        End If

                        GetMainTabControl().SelectedIndex = 0
                        focusControl = GetNeighborhoodTextBox()
                        NORRARA.Visual.Forms.Foco(focusControl, True, True)
                        SetNeighborhoodTextBox(CType(focusControl, NORRARA.Visual.TextBox))
                        Exit Sub
                    End If

                    ' This check and the next use the same filter with the quick-search key joined
                    ' in and differ only in the closing resource piece. A match on either blocks
                    ' the save.
                    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277014104), StringResources.GetCachedString(1276823411) & Val(GetNeighborhoodTextBox().Text) & StringResources.GetCachedString(1276989803) & Val(GetZipCodeTextBox().Text) & StringResources.GetCachedString(1277017701) & Val(GetQuickSearchTextBox().Text) & StringResources.GetCachedString(1277015938), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277017685), MsgBoxStyle.Exclamation, String.Empty)
                        GetMainTabControl().SelectedIndex = 0
                        focusControl = GetNeighborhoodTextBox()
                        NORRARA.Visual.Forms.Foco(focusControl, True, True)
                        SetNeighborhoodTextBox(CType(focusControl, NORRARA.Visual.TextBox))
                        Exit Sub
                    End If
                    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277014104), StringResources.GetCachedString(1276823411) & Val(GetNeighborhoodTextBox().Text) & StringResources.GetCachedString(1276989803) & Val(GetZipCodeTextBox().Text) & StringResources.GetCachedString(1277017701) & Val(GetQuickSearchTextBox().Text) & StringResources.GetCachedString(1277018050), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277018073), MsgBoxStyle.Exclamation, String.Empty)
                        GetMainTabControl().SelectedIndex = 0
                        focusControl = GetNeighborhoodTextBox()
                        NORRARA.Visual.Forms.Foco(focusControl, True, True)
                        SetNeighborhoodTextBox(CType(focusControl, NORRARA.Visual.TextBox))
                        Exit Sub
                    End If
                End If

                ' This repeats the condition at the earlier block: the ledger, location, grid and
                ' warning checks apply only when IsDirty is False and the active box is unticked.
                If Not IsDirty AndAlso Not GetActiveCheckBox().Checked Then
                    Dim flagTwo As Boolean = InstallmentData.IsFlagTwoEnabled()
                    Dim flagOne As Boolean = InstallmentData.IsFlagOneEnabled()
                    Dim flagThree As Boolean = InstallmentData.IsFlagThreeEnabled()
                    ' Each flag switches on one ledger rule: flagTwo refuses a new ledger line,
                    ' flagOne refuses an active one, and flagThree checks the available amount and
                    ' adds a pending-items notice.
                    If flagTwo OrElse flagOne OrElse flagThree Then
                        ' AndAlso puts the database read last, so it runs only when the alias is
                        ' visible, filled in, not overridden and the record is not read-only. If
                        ' the stored value already equals the trimmed alias, no ledger rule is
                        ' applied.
                        If Not isReadOnly AndAlso GetAliasTextBox().Visible AndAlso Trim(GetAliasTextBox().Text) <> String.Empty AndAlso Not GetOverrideCheckBox().Checked AndAlso AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276847129), StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276823411) & Val(GetQuickSearchTextBox().Text), False) <> Trim(GetAliasTextBox().Text) Then
                            ' The line is built from the code returned by ReadCodeAndAmount
                            ' together with the trimmed reference, alias and series texts.
                            Dim ledgerLine As InstallmentData.LedgerLine = InstallmentData.BuildLedgerLine(code, Trim(GetReferenceTextBox().Text), Trim(GetAliasTextBox().Text), Trim(GetSeriesTextBox().Text))
                            If flagTwo AndAlso ledgerLine.IsNew Then
                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277017960) & ledgerLine.Code & StringResources.GetCachedString(1277017233), MsgBoxStyle.Exclamation, String.Empty)
                                GetMainTabControl().SelectedIndex = 0
                                focusControl = GetAliasTextBox()
                                NORRARA.Visual.Forms.Foco(focusControl, True, True)
                                SetAliasTextBox(CType(focusControl, NORRARA.Visual.TextBox))
                                Exit Sub
                            End If
                            If ledgerLine.IsActive Then
                                If flagOne AndAlso ledgerLine.IsActive Then
                                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277017332), MsgBoxStyle.Exclamation, String.Empty)
                                    GetMainTabControl().SelectedIndex = 0
                                    focusControl = GetAliasTextBox()
                                    NORRARA.Visual.Forms.Foco(focusControl, True, True)
                                    SetAliasTextBox(CType(focusControl, NORRARA.Visual.TextBox))
                                    Exit Sub
                                End If
                            End If
                            If flagThree Then
                                ' The available amount is converted to Double and compared with
                                ' the amount read from the filter text. Example: 50 available
                                ' against an amount of 80 blocks the save, while 80 against 80
                                ' passes.
                                If Convert.ToDouble(ledgerLine.GetAvailableAmount()) < amount Then
                                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277017196), MsgBoxStyle.Exclamation, String.Empty)
                                    GetMainTabControl().SelectedIndex = 0
                                    focusControl = GetAliasTextBox()
                                    NORRARA.Visual.Forms.Foco(focusControl, True, True)
                                    SetAliasTextBox(CType(focusControl, NORRARA.Visual.TextBox))
                                    Exit Sub
                                End If

                                ' Pending items only add a notice to warnings; the save is not
                                ' stopped.
                                If ledgerLine.HasPendingItems() Then
                                    warnings &= If(warnings = String.Empty, String.Empty, StringResources.GetCachedString(1276644135)) & StringResources.GetCachedString(1277017570)
                                End If
                            End If
                        End If
                    End If

                    ' The location is checked only when finishing is ticked and IsFeatureEnabled2
                    ' returns True. It must be positive, exist, and not have its flag field equal
                    ' to 1.
                    If hasFinishing AndAlso AccountingRules.IsFeatureEnabled2() Then
                        If Val(GetLocationTextBox().Text) <= 0 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277017349), MsgBoxStyle.Exclamation, String.Empty)
                            focusControl = GetLocationTextBox()
                            NORRARA.Visual.Forms.Foco(focusControl, True, True)
                            SetLocationTextBox(CType(focusControl, NORRARA.Visual.TextBox))
                            Exit Sub
                        End If

                        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(GetLocationTextBox().Text), True, StringResources.GetCachedString(1276682617)) Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277016820), MsgBoxStyle.Exclamation, String.Empty)
                            focusControl = GetLocationTextBox()
                            NORRARA.Visual.Forms.Foco(focusControl, True, True)
                            SetLocationTextBox(CType(focusControl, NORRARA.Visual.TextBox))
                            Exit Sub
                        End If

                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277016626), StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(GetLocationTextBox().Text), False)) = 1 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277016636), MsgBoxStyle.Exclamation, String.Empty)
                            focusControl = GetLocationTextBox()
                            NORRARA.Visual.Forms.Foco(focusControl, True, True)
                            SetLocationTextBox(CType(focusControl, NORRARA.Visual.TextBox))
                            Exit Sub
                        End If
                    End If

                    ' Every grid row is checked in order and the first failure stops the loop.
                    ' With zero rows, the loop body never runs. The row number in the messages is
                    ' the zero-based rowIndex, so the first row is reported as 0.
                    For rowIndex = 0 To GetItemsGrid().Rows - 1
                        ' Column 0 holds the item code. It must exist under the same quote-doubled
                        ' filter form used for the filter boxes.
                        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(GetItemsGrid().TextMatrix(rowIndex, 0), "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277016677) & rowIndex & StringResources.GetCachedString(1276686285), MsgBoxStyle.Exclamation, String.Empty)
                            GetMainTabControl().SelectedTab = GetSearchTabPage()
                            GetItemsGrid().Row = rowIndex
                            GetItemsGrid().Col = 0
                            focusControl = GetItemsGrid()
                            NORRARA.Visual.Forms.Foco(focusControl, True, True)
                            SetItemsGrid(CType(focusControl, NORRARA.Visual.FlexGrid))
                            Exit Sub
                        End If
                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(GetItemsGrid().TextMatrix(rowIndex, 0), "'", "''") & StringResources.GetCachedString(1276645316), False)) = 1 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277016660) & rowIndex & StringResources.GetCachedString(1277017018), MsgBoxStyle.Exclamation, String.Empty)
                            GetMainTabControl().SelectedTab = GetSearchTabPage()
                            GetItemsGrid().Row = rowIndex
                            GetItemsGrid().Col = 0
                            focusControl = GetItemsGrid()
                            NORRARA.Visual.Forms.Foco(focusControl, True, True)
                            SetItemsGrid(CType(focusControl, NORRARA.Visual.FlexGrid))
                            Exit Sub
                        End If

                        ' Column 4 must be a positive number, and ValEx falls back to 0 for
                        ' unreadable text. For example, "" and "-3" are both rejected. The cursor
                        ' lands on column 4 instead of 0.
                        If NORRARA.Numeros.ValEx(GetItemsGrid().TextMatrix(rowIndex, 4), 0) <= 0 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277017058) & rowIndex & StringResources.GetCachedString(1276686285), MsgBoxStyle.Exclamation, String.Empty)
                            GetMainTabControl().SelectedTab = GetSearchTabPage()
                            GetItemsGrid().Row = rowIndex
                            GetItemsGrid().Col = 4
                            focusControl = GetItemsGrid()
                            NORRARA.Visual.Forms.Foco(focusControl, True, True)
                            SetItemsGrid(CType(focusControl, NORRARA.Visual.FlexGrid))
                            Exit Sub
                        End If

                        ' The status is read with the code trimmed, and the values 0 and 2 are
                        ' refused. The message shows the label StatusCatalog gives for that value.
                        Dim statusValue As Integer = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(Trim(GetItemsGrid().TextMatrix(rowIndex, 0)), "'", "''") & StringResources.GetCachedString(1276645316), False)))

                        If statusValue = 0 OrElse statusValue = 2 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277017045) & rowIndex & StringResources.GetCachedString(1277016892) & StatusCatalog.StatusLabel(CType(statusValue, StatusCode)) & StringResources.GetCachedString(1277016844), MsgBoxStyle.Exclamation, String.Empty)
                            GetMainTabControl().SelectedTab = GetSearchTabPage()
                            GetItemsGrid().Row = rowIndex
                            GetItemsGrid().Col = 0
                            focusControl = GetItemsGrid()
                            NORRARA.Visual.Forms.Foco(focusControl, True, True)
                            SetItemsGrid(CType(focusControl, NORRARA.Visual.FlexGrid))
                            Exit Sub
                        End If
                    Next

                    ' Reset before the duplicate rule so that only a match found on this pass
                    ' reaches TBGravaRegistro.
                    duplicateWarning = String.Empty

                    ' The duplicate lookup is skipped when the trimmed, lower-cased complement
                    ' equals a resource string, or when the city value is above 1.
                    If Trim(LCase(GetComplementTextBox().Text)) <> StringResources.GetCachedString(1277016925) AndAlso Val(GetCityComboBox().Text) <= 1 Then

                        Dim nameId As Integer = InstallmentData.LookupNameAndId(CInt(Val(GetNameTextBox().Text)), UCase(Trim(GetComplementTextBox().Text)), existingName)
                        ' A warning is built only when the match has a positive id smaller than
                        ' the current key and its name differs from the number text, ignoring case
                        ' and spaces. Example: id 5 with key 9 and a different name warns, while
                        ' id 9 or higher does not. The warning never blocks the save.
                        If nameId > 0 AndAlso (nameId < Val(GetQuickSearchTextBox().Text) And LCase(Trim(existingName)) <> LCase(Trim(GetNumberTextBox().Text))) Then
                            duplicateWarning = StringResources.GetCachedString(1277016234) & GetComplementTextBox().Text & StringResources.GetCachedString(1277016182)
                        End If
                    End If

                    ' An empty complement adds a notice. The wording depends on isReadOnly.
                    If Trim(LCase(GetComplementTextBox().Text)) <> StringResources.GetCachedString(1277016925) AndAlso Trim(GetComplementTextBox().Text) = String.Empty Then
                        If isReadOnly Then
                            warnings &= If(warnings = String.Empty, String.Empty, StringResources.GetCachedString(1276644135)) & StringResources.GetCachedString(1277016153)
                        Else
                            warnings &= If(warnings = String.Empty, String.Empty, StringResources.GetCachedString(1276644135)) & StringResources.GetCachedString(1277016452)
                        End If
                    End If

                    ' These two notices are skipped when the city value is exactly 98. The query
                    ' text combines the key, the start date passed through RetornaPrimeiroDiaMes
                    ' and then CDataDB, and the escaped phone and number texts.
                    If Val(GetCityComboBox().Text) <> 98 Then
                        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277016559) & Val(GetQuickSearchTextBox().Text) & StringResources.GetCachedString(1277016359) & AppSession.GetDatabase().CDataDB(NORRARA.DataHora.RetornaPrimeiroDiaMes(GetStartDatePicker().Value), True) & StringResources.GetCachedString(1277016334) & Replace(GetPhoneTextBox().Text, "'", "''") & StringResources.GetCachedString(1277016349) & Replace(GetNumberTextBox().Text, "'", "''") & StringResources.GetCachedString(1277016443), rs, String.Empty, True, String.Empty, False) > 0 Then
                            ' The field is read only when TBExecutaSql reports more than zero
                            ' rows, so rs is not touched when the query finds nothing.
                            If Val(rs.Value(StringResources.GetCachedString(1276647699))) > 0 Then warnings &= If(warnings = String.Empty, String.Empty, StringResources.GetCachedString(1276644135)) & StringResources.GetCachedString(1277016405)
                        End If
                        rs = Nothing

                        ' HasExistingEntry contributes one more non-blocking notice.
                        If HasExistingEntry() Then warnings &= If(warnings = String.Empty, String.Empty, StringResources.GetCachedString(1276644135)) & StringResources.GetCachedString(1277019799)
                    End If

                    ' All collected notices are shown together as information with an OK button,
                    ' and the save then goes on regardless.
                    If warnings <> String.Empty Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276641434) & warnings, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, String.Empty)
                    End If
                End If

                ' Disabled here and re-enabled after the write and its follow-up steps, so the
                ' form cannot be used while the record is being saved.
                Me.Enabled = False

                ' When the InfoFlag is gray and a record already exists under the current key,
                ' NewRecord is invoked with the lock button ticked, and the button is unticked
                ' right afterwards.
                If GetInfoFlag().IsGray AndAlso AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276823411) & Val(GetQuickSearchTextBox().Text), True, StringResources.GetCachedString(1276682617)) Then
                    GetLockButton().Checked = True
                    NewRecord(GetNewButton(), New System.EventArgs)
                    GetLockButton().Checked = False
                End If

                ' The field-name array and the value array are matched by position, so a field
                ' added or removed must change both arrays at the same index. The value array is a
                ' String array, so numbers, dates and Booleans are converted to text here. The
                ' filter is the key resource plus the quick-search value, and the end date becomes
                ' the sentinel when its checkbox is shown but unticked.
                Me.IsBusy = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276653497), {StringResources.GetCachedString(1277019650), StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1277006211), StringResources.GetCachedString(1277010400), StringResources.GetCachedString(1276868564), StringResources.GetCachedString(1277010426), StringResources.GetCachedString(1277019665), StringResources.GetCachedString(1277010002), StringResources.GetCachedString(1277009986), StringResources.GetCachedString(1277010307), StringResources.GetCachedString(1277019752), StringResources.GetCachedString(1277010338), StringResources.GetCachedString(1277003928), StringResources.GetCachedString(1277019765), StringResources.GetCachedString(1277004238), StringResources.GetCachedString(1277019717), StringResources.GetCachedString(1277019737), StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1277004799), StringResources.GetCachedString(1276847129), StringResources.GetCachedString(1277010321), StringResources.GetCachedString(1277020077), StringResources.GetCachedString(1277020042), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1277020060), StringResources.GetCachedString(1276846230), StringResources.GetCachedString(1276644508), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1277020142), StringResources.GetCachedString(1277020159), StringResources.GetCachedString(1277020108), StringResources.GetCachedString(1277019938), StringResources.GetCachedString(1277019952), StringResources.GetCachedString(1277019965), StringResources.GetCachedString(1277019924), StringResources.GetCachedString(1277020014), StringResources.GetCachedString(1277019974), StringResources.GetCachedString(1277019992), StringResources.GetCachedString(1277019314), StringResources.GetCachedString(1277019325), StringResources.GetCachedString(1277019283), StringResources.GetCachedString(1277019365), StringResources.GetCachedString(1277019388), StringResources.GetCachedString(1277019341), StringResources.GetCachedString(1277019168), StringResources.GetCachedString(1277019190), StringResources.GetCachedString(1277019141), StringResources.GetCachedString(1277019161), StringResources.GetCachedString(1277019259), StringResources.GetCachedString(1277019218), StringResources.GetCachedString(1277019557), StringResources.GetCachedString(1277019522), StringResources.GetCachedString(1277019540), StringResources.GetCachedString(1277019642), StringResources.GetCachedString(1277019593), StringResources.GetCachedString(1277019612), StringResources.GetCachedString(1277019439), StringResources.GetCachedString(1277019394), StringResources.GetCachedString(1277019409)}, New String() {If(hasFinishing, 1, 0), Val(GetLocationTextBox().Text), NORRARA.Numeros.ValEx(GetRateTextBox().Text, 0), Val(GetTypeTextBox().Text), GetDatePicker().Value, GetNumberTextBox().Text, GetNotesTextBox().Text, NORRARA.DataHora.RetornaPrimeiroDiaMes(GetStartDatePicker().Value), Val(GetStatusComboBox().Text), NORRARA.DataHora.RetornaPrimeiroDiaMes(NORRARA.Validacoes.NaoNulo(If(GetEndDatePicker().ShowCheckBox And Not GetEndDatePicker().Checked, #1/1/1753#, GetEndDatePicker().Value), #1/1/1753#, False)), NORRARA.DataHora.RetornaPrimeiroDiaMes(GetMiddleDatePicker().Value), NORRARA.DataHora.RetornaPrimeiroDiaMes(GetDueDatePicker().Value), GetStreetTextBox().Text, If(Val(GetCityComboBox().Text) = 0, 0, 1), GetPhoneTextBox().Text, Year(GetBirthDatePicker().Value), Month(GetBirthDatePicker().Value), Val(GetCityComboBox().Text), Val(GetQuickSearchTextBox().Text), GetComplementTextBox().Text, Trim(GetAliasTextBox().Text), Trim(GetSeriesTextBox().Text), GetOverrideCheckBox().Checked, GetActiveCheckBox().Checked, GetDescriptionTextBox().Text, GetRemarksTextBox().Text, GetSecondFilterTextBox().Text, GetFilterTextBox().Text, Val(GetNameTextBox().Text), NORRARA.Numeros.ValEx(GetValueTextBox1().Text, 0), NORRARA.Numeros.ValEx(GetValueTextBox2().Text, 0), NORRARA.Numeros.ValEx(GetValueTextBox3().Text, 0), NORRARA.Numeros.ValEx(GetValueTextBox4().Text, 0), NORRARA.Numeros.ValEx(GetValueTextBox5().Text, 0), NORRARA.Numeros.ValEx(GetValueTextBox6().Text, 0), NORRARA.Numeros.ValEx(GetValueTextBox7().Text, 0), NORRARA.Numeros.ValEx(GetValueTextBox8().Text, 0), Val(GetParentCodeTextBox().Text), Val(GetSequenceTextBox().Text), NORRARA.Numeros.ValEx(GetValueTextBox9().Text, 0), ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValEx(GetMeasureTextBox1().Text, 0), String.Empty), ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValEx(GetMeasureTextBox2().Text, 0), String.Empty), ReportHelper.FormatTwoDecimals(NORRARA.Numeros.ValEx(GetMeasureTextBox3().Text, 0), String.Empty), GetObservationTextBox().Text, GetGridCategory(0), GetGridCategory(1), GetGridCategory(2), GetGridCategory(3), GetGridCategory(4), GetGridCategory(5), GetGridCategory(6), GetGridCategory(7), GetGridCategory(8), GetGridCategory(9), GetGridCategory(10), GetGridCategory(11), If(GetPeriodCheckBox().Checked, StringResources.GetCachedString(1276651315), StringResources.GetCachedString(1276648305)), GetPeriodStartDatePicker().Value, GetPeriodEndDatePicker().Value, Trim(GetReferenceTextBox().Text)}, StringResources.GetCachedString(1276823411) & Val(GetQuickSearchTextBox().Text), Not IsDirty, True, StringResources.GetCachedString(1276648086), duplicateWarning, True, False, Trim(duplicateWarning) <> String.Empty AndAlso Not IsDirty, String.Empty, String.Empty)
                ' IsBusy holds the Boolean returned by the write. Everything inside this block
                ' depends on that write having succeeded.
                If Me.IsBusy Then

                    InstallmentData.SaveConvertedDimensions(CInt(Val(GetQuickSearchTextBox().Text)))
                    ' ReadCodeAndAmount is called again with a literal 0, so only its returned
                    ' code matters here, combined with the same trimmed reference, alias and
                    ' series used for the ledger check.
                    InstallmentData.RecalculateLedgerTotal(InstallmentData.ReadCodeAndAmount(GetFilterTextBox().Text, 0), Trim(GetReferenceTextBox().Text), Trim(GetAliasTextBox().Text), Trim(GetSeriesTextBox().Text))

                    ' The previous entry, keyed by the constant 16 and the record key, is deleted
                    ' before the conditional re-creation below, so a record that no longer
                    ' qualifies is left with no entry.
                    AccountingRules.DeleteRecordByKey(StringResources.GetCachedString(1277015593) & 16 & StringResources.GetCachedString(1277015612) & Val(GetQuickSearchTextBox().Text) & StringResources.GetCachedString(1277015578), True)

                    ' A new entry is created only when finishing is ticked, a code was read and
                    ' the amount is positive. If ValidateAndSaveRecord fails, a message is shown,
                    ' but the main record stays saved.
                    If hasFinishing AndAlso code <> String.Empty AndAlso amount > 0 Then
                        If Not AccountingRules.ValidateAndSaveRecord(StringResources.GetCachedString(1277019494), amount, code, codeInfo, String.Empty, False, RecordKind.ProductionOrder, String.Empty, Val(GetQuickSearchTextBox().Text), CInt(Val(GetNameTextBox().Text)), GetDatePicker().Value, True, True, False, CInt(Val(GetLocationTextBox().Text)), 0) Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277019458), MsgBoxStyle.Exclamation, String.Empty)
                        End If
                    End If

                    ' The log line is written with the Adicao kind, whether the record was new or
                    ' already existed.
                    AppSession.Session.Logger.WriteLog(StringResources.GetCachedString(1277015707), StringResources.GetCachedString(1277015798) & Val(GetQuickSearchTextBox().Text) & StringResources.GetCachedString(1277015750) & GetComplementTextBox().Text & StringResources.GetCachedString(1276685616) & GetStreetTextBox().Text & StringResources.GetCachedString(1277015760) & GetNumberTextBox().Text & StringResources.GetCachedString(1277015772) & GetPhoneTextBox().Text, NORRARA.Dados.TiposLog.Adicao, String.Empty)

                    ' Both statements run after the main write, keyed by the quick-search value;
                    ' the second also uses the neighborhood and zip values.
                    AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277015665) & Val(GetQuickSearchTextBox().Text) & StringResources.GetCachedString(1277015938), True, 0, False, String.Empty, String.Empty)
                    AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277018819) & Val(GetQuickSearchTextBox().Text) & StringResources.GetCachedString(1277018682) & Val(GetNeighborhoodTextBox().Text) & StringResources.GetCachedString(1276989803) & Val(GetZipCodeTextBox().Text) & StringResources.GetCachedString(1277015938), True, 0, False, String.Empty, String.Empty)

                    ' All item rows for this key are deleted before the grid is written back, so
                    ' rows removed from the grid do not remain in the table.
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276769662), StringResources.GetCachedString(1276823411) & Val(GetQuickSearchTextBox().Text), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)

                    ' Each row is stored with sequence rowIndex + 1, so three grid rows become 1,
                    ' 2 and 3. Column 5 and column 3 are trimmed (column 3 is also upper-cased),
                    ' column 4 goes through ValEx, and column 0 is part of the row filter.
                    For rowIndex = 0 To GetItemsGrid().Rows - 1
                        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276769662), {StringResources.GetCachedString(1276989734), StringResources.GetCachedString(1276847129), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276843739), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276847112)}, New Object() {rowIndex + 1, Trim(GetItemsGrid().TextMatrix(rowIndex, 5)), Val(GetQuickSearchTextBox().Text), GetItemsGrid().TextMatrix(rowIndex, 0), GetItemsGrid().TextMatrix(rowIndex, 2), UCase(Trim(GetItemsGrid().TextMatrix(rowIndex, 3))), NORRARA.Numeros.ValEx(GetItemsGrid().TextMatrix(rowIndex, 4), 0)}, StringResources.GetCachedString(1276823411) & Val(GetQuickSearchTextBox().Text) & StringResources.GetCachedString(1277018639) & Replace(GetItemsGrid().TextMatrix(rowIndex, 0), "'", "''") & StringResources.GetCachedString(1276645316), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                    Next
                End If

                ' Reached on both the success and failure paths of the write, after the dependent
                ' steps have run.
                Me.Enabled = True
                ' On success the flag shows OK. On failure it shows Off when IsGray, read again at
                ' this point, is True, and Error otherwise.
                GetInfoFlag().Signal(If(Me.IsBusy, NORRARA.Visual.InfoFlag.Flags.OK, If(GetInfoFlag().IsGray, NORRARA.Visual.InfoFlag.Flags.Off, NORRARA.Visual.InfoFlag.Flags.Error)))

            End If
        End If
    End Sub

End Class
