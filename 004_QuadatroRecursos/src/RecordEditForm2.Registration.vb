' Prints registration labels on a text printer and loads a registration chosen by code into the
' form. Labels are printed either for the registration on the form or for every entry found under
' a numeric code. SaveRegistration and GenerateEntries build the same sixteen arguments for
' Printer2.PrintDetailedLabel, the first from form controls and the second from Recordset fields.
' Both choose between two argument sets by comparing the session mode to one cached string. Both
' require ReportHelper.SelectTextPrinter to succeed and configure the printer from ReportHelper
' before printing. LoadRegistrationByCode resets the form through NewRecord and then refills
' period and date fields for the chosen code.
Imports System.Threading
Imports NORRARA
Imports NORRARA.Dados

Partial Public NotInheritable Class RecordEditForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints one label for the registration shown on the form. It stops with a warning if no text
    ''' printer is selected or if the code in the quick search box has no matching row, so nothing
    ''' is printed for an unknown code. Val turns the box text into a number, so text that does not
    ''' start with digits becomes 0.
    ''' </summary>
    Private Sub SaveRegistration()
        If Not ReportHelper.SelectTextPrinter() Then
            Geral.MsgBox(StringResources.GetCachedString(1277008085), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276823411) & Val(Me.GetQuickSearchTextBox().Text), True, StringResources.GetCachedString(1276682617)) Then
            Geral.MsgBox(StringResources.GetCachedString(1277010949), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim printer As Printer2
        Dim endDate As Date
        ' The status combo text carries both a count and a unit. When it contains the cached
        ' marker text the count is months, otherwise years. Val reads only the leading number, so
        ' text starting with 6 followed by the marker adds six months to the start date, while
        ' text starting with 1 without the marker adds one year.
        If InStr(1, Me.GetStatusComboBox().Text, StringResources.GetCachedString(1277011054), CompareMethod.Text) > 0 Then
            endDate = DateAdd(DateInterval.Month, Val(Me.GetStatusComboBox().Text), Me.GetStartDatePicker().Value)
        Else
            endDate = DateAdd(DateInterval.Year, Val(Me.GetStatusComboBox().Text), Me.GetStartDatePicker().Value)
        End If
        ' Printer settings come from ReportHelper and the default printer port and are applied
        ' before PrintDetailedLabel. Each call of this method creates and configures a fresh
        ' Printer2.
        printer = New Printer2()
        printer.SetAutoFeed(ReportHelper.IsCompactPrint())
        printer.SetPrintSpeed(ReportHelper.GetPageLines())
        printer.SetDarknessLevel(ReportHelper.GetLeftMargin())
        printer.SetModel(ReportHelper.GetRightMargin())
        printer.SetInterfaceFromName(AppSession.DefaultPrinter.Port, ReportHelper.GetPrinterModel())
        ' Bank data is the trimmed complement text only when the session setting read here equals
        ' 1. Any other value, including text that Val reads as 0, leaves it empty.
        Dim bankData As String = If(Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1277011066))) = 1, Trim(Me.GetComplementTextBox().Text), String.Empty)
        ' A due date at or before the sentinel date literal counts as no date and gives an empty
        ' processing date. Later dates are formatted day, month, year. NaoNulo receives the
        ' sentinel as its fallback.
        Dim processingDate As String = If(Me.GetDueDatePicker().Value > #1/1/1753#, Formata_Data(NORRARA.Validacoes.NaoNulo(Me.GetDueDatePicker().Value, #1/1/1753#), FormatoDatas.ddMMyyyy), String.Empty)

        ' Each single quote in the filter text is doubled before the text goes between the cached
        ' fragments of the lookup, so a quote stays inside the literal. When that looked-up field
        ' and a second session setting both equal 1, the processing date is blanked.
        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277011024), StringResources.GetCachedString(1276765666), StringResources.GetCachedString(1276648071) & Replace(Me.GetFilterTextBox().Text, "'", "''") & StringResources.GetCachedString(1276645316))) = 1 AndAlso Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1277011360))) = 1 Then
            processingDate = String.Empty
        End If
        Dim referenceStart As String = String.Empty
        Dim referenceEnd = String.Empty
        ' In read-only mode the label carries a one-year reference period taken from the date
        ' picker: the two-digit month, the cached separator and the year, then the same month one
        ' year later. Month 3 of year Y gives 03, separator, Y and 03, separator, Y+1. Outside
        ' this mode both values stay empty.
        If IsReadOnlyMode() Then
            Dim referenceDate = Me.GetDatePicker().Value
            referenceStart = ImpZeros(referenceDate.Month, 2) & StringResources.GetCachedString(1276685616) & referenceDate.Year
            referenceDate = referenceDate.AddYears(1)
            referenceEnd = ImpZeros(referenceDate.Month, 2) & StringResources.GetCachedString(1276685616) & referenceDate.Year
        End If
        ' The two calls differ only in their tenth and eleventh arguments. When the session mode
        ' matches the cached string, a different fixed text is sent and the eleventh is empty
        ' instead of the formatted end date. The processing date is also cleared, whatever the
        ' earlier checks decided.
        If AppSession.Session.FeatureFlags.GetMode() = StringResources.GetCachedString(1276653393) Then
            processingDate = String.Empty
            ' The fifth argument is empty when the end-date picker shows an unchecked checkbox or
            ' its value is at or before the sentinel; VB binds Not first, then And, then Or. The
            ' due-days value falls back to 2 when Val reads zero or less, so an empty box sends 2
            ' to ImpZeros with width 2.
            printer.PrintDetailedLabel(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1276644595) & Formata_CNPJ(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276679439))), Me.GetSearchTextBox().Text & StringResources.GetCachedString(1276645193) & Val(Me.GetNameTextBox().Text) & StringResources.GetCachedString(1276644587), Me.GetStreetTextBox().Text & StringResources.GetCachedString(1276641789) & Me.GetComplementTextBox().Text, Formata_Data(Me.GetStartDatePicker().Value, FormatoDatas.ddMMyyyy) & StringResources.GetCachedString(1277011339) & Formata_Data(endDate, FormatoDatas.ddMMyyyy), If(Me.GetEndDatePicker().ShowCheckBox And Not Me.GetEndDatePicker().Checked Or CDate(NORRARA.Validacoes.NaoNulo(Me.GetEndDatePicker().Value, #1/1/1753#)) <= #1/1/1753#, String.Empty, StringResources.GetCachedString(1277011352) & Formata_Data(NORRARA.Validacoes.NaoNulo(Me.GetEndDatePicker().Value, #1/1/1753#), FormatoDatas.ddMMyyyy)), If(Trim(Me.GetAliasTextBox().Text) = String.Empty, String.Empty, StringResources.GetCachedString(1277011432) & Me.GetAliasTextBox().Text) & If(Trim(Me.GetSecondEmailTextBox().Text) = String.Empty, String.Empty, StringResources.GetCachedString(1277011444) & Me.GetSecondEmailTextBox().Text), ImpZeros(If(Val(Me.GetDueDaysTextBox().Text) <= 0, 2, NORRARA.Numeros.ValInt(Me.GetDueDaysTextBox().Text)), 2), Trim(Me.GetNumberTextBox().Text), StringResources.GetCachedString(1277011403), StringResources.GetCachedString(1277011202), String.Empty, processingDate, bankData, IsReadOnlyMode(), referenceStart, referenceEnd)
        Else
            printer.PrintDetailedLabel(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1276644595) & Formata_CNPJ(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276679439))), Me.GetSearchTextBox().Text & StringResources.GetCachedString(1276645193) & Val(Me.GetNameTextBox().Text) & StringResources.GetCachedString(1276644587), Me.GetStreetTextBox().Text & StringResources.GetCachedString(1276641789) & Me.GetComplementTextBox().Text, Formata_Data(Me.GetStartDatePicker().Value, FormatoDatas.ddMMyyyy) & StringResources.GetCachedString(1277011339) & Formata_Data(endDate, FormatoDatas.ddMMyyyy), If(Me.GetEndDatePicker().ShowCheckBox And Not Me.GetEndDatePicker().Checked Or CDate(NORRARA.Validacoes.NaoNulo(Me.GetEndDatePicker().Value, #1/1/1753#)) <= #1/1/1753#, String.Empty, StringResources.GetCachedString(1277011352) & Formata_Data(NORRARA.Validacoes.NaoNulo(Me.GetEndDatePicker().Value, #1/1/1753#), FormatoDatas.ddMMyyyy)), If(Trim(Me.GetAliasTextBox().Text) = String.Empty, String.Empty, StringResources.GetCachedString(1277011432) & Me.GetAliasTextBox().Text) & If(Trim(Me.GetSecondEmailTextBox().Text) = String.Empty, String.Empty, StringResources.GetCachedString(1277011444) & Me.GetSecondEmailTextBox().Text), ImpZeros(If(Val(Me.GetDueDaysTextBox().Text) <= 0, 2, NORRARA.Numeros.ValInt(Me.GetDueDaysTextBox().Text)), 2), Trim(Me.GetNumberTextBox().Text), StringResources.GetCachedString(1277011403), StringResources.GetCachedString(1277011309), Formata_Data(endDate, FormatoDatas.ddMMyyyy), processingDate, bankData, IsReadOnlyMode(), referenceStart, referenceEnd)
        End If
        printer = Nothing
    End Sub

    ''' <summary>
    ''' Prints one label per entry linked to the given code, after a confirmation prompt. A code of
    ''' zero or less is refused before any query runs. The outer query built from the code returns
    ''' records, and each record's key field feeds an inner query whose rows are printed. A record
    ''' with no entries is skipped.
    ''' </summary>
    Private Sub GenerateEntries(code As Integer)
        Dim entries As Recordset = Nothing
        Dim records As Recordset = Nothing
        Dim endDate As Date, printer As Printer2
        If Not ReportHelper.SelectTextPrinter() Then
            Geral.MsgBox(StringResources.GetCachedString(1277008085), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If code <= 0 Then
            Geral.MsgBox(StringResources.GetCachedString(1277010606), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If Geral.MsgBox_Pergunta(StringResources.GetCachedString(1277010586)) Then

            ' A result of zero or less from the outer query counts as nothing to print and ends
            ' the method with a warning. The records variable is filled through the call's second
            ' argument.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277010646) & code & StringResources.GetCachedString(1277010459), records) <= 0 Then
                Geral.MsgBox(StringResources.GetCachedString(1277011831), MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' A single Printer2 serves the whole run, but it is reconfigured from ReportHelper
            ' before every label inside the loop.
            printer = New Printer2()
            Do While Not records.EOF

                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277010553) & Val(records.Value(StringResources.GetCachedString(1276647699))) & StringResources.GetCachedString(1277009959), entries) > 0 Then
                    Do While Not entries.EOF
                        ' The same field supplies both the unit test and the count. A value of
                        ' exactly 6 adds six months to the entry's start date, and any other value
                        ' is added as years, so 1 gives one year and 12 gives twelve years.
                        If Numeros.ValInt(entries.Value(StringResources.GetCachedString(1277009986))) = 6 Then
                            endDate = DateAdd(DateInterval.Month, Val(entries.Value(StringResources.GetCachedString(1277009986))), entries.ValueDate(StringResources.GetCachedString(1277010002)))
                        Else
                            endDate = DateAdd(DateInterval.Year, Val(entries.Value(StringResources.GetCachedString(1277009986))), entries.ValueDate(StringResources.GetCachedString(1277010002)))
                        End If
                        printer.SetAutoFeed(ReportHelper.IsCompactPrint())
                        printer.SetPrintSpeed(ReportHelper.GetPageLines())
                        printer.SetDarknessLevel(ReportHelper.GetLeftMargin())
                        printer.SetModel(ReportHelper.GetRightMargin())
                        printer.SetInterfaceFromName(AppSession.DefaultPrinter.Port, ReportHelper.GetPrinterModel())
                        ' These are the per-entry forms of the single-label rules. Bank data comes
                        ' from the entry field when the session setting is 1. The processing date
                        ' is blanked when the looked-up table field and the second session setting
                        ' both equal 1, with single quotes doubled in the lookup key.
                        Dim bankData As String = If(Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1277011066))) = 1, entries.Value(StringResources.GetCachedString(1277004799)), String.Empty)
                        Dim hideProcessDate = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277011024), StringResources.GetCachedString(1276765666), StringResources.GetCachedString(1276648071) & Replace(entries.Value(StringResources.GetCachedString(1276644508)), "'", "''") & StringResources.GetCachedString(1276645316))) = 1
                        Dim processDate As String = If(entries.ValueDate(StringResources.GetCachedString(1277010338)) > #1/1/1753#, Formata_Data(entries.ValueDate(StringResources.GetCachedString(1277010338)), FormatoDatas.ddMMyyyy), String.Empty)
                        If hideProcessDate AndAlso Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1277011360))) = 1 Then
                            processDate = String.Empty
                        End If
                        Dim referenceStart As String = String.Empty
                        Dim referenceEnd As String = String.Empty
                        ' The isAnnual flag takes the place of the form's read-only check. An
                        ' entry flag of 1 builds the one-year reference period from the entry's
                        ' reference date, and the flag is also passed to PrintDetailedLabel.
                        Dim isAnnual As Boolean = entries.ValueInteger(StringResources.GetCachedString(1277010351)) = 1
                        If isAnnual Then
                            Dim referenceDate = entries.ValueDate(StringResources.GetCachedString(1276868564))
                            referenceStart = ImpZeros(referenceDate.Month, 2) & StringResources.GetCachedString(1276685616) & referenceDate.Year
                            referenceDate = referenceDate.AddYears(1)
                            referenceEnd = ImpZeros(referenceDate.Month, 2) & StringResources.GetCachedString(1276685616) & referenceDate.Year
                        End If
                        ' As in SaveRegistration, the mode check swaps the tenth argument, sends
                        ' an empty eleventh instead of the end date and clears the processing
                        ' date. Here the optional end date is printed only when the entry's date
                        ' is after the sentinel.
                        If AppSession.Session.FeatureFlags.GetMode() = StringResources.GetCachedString(1276653393) Then
                            processDate = String.Empty
                            printer.PrintDetailedLabel(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1276644595) & Formata_CNPJ(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276679439))), entries.Value(StringResources.GetCachedString(1276869894)) & StringResources.GetCachedString(1276645193) & Val(entries.Value(StringResources.GetCachedString(1276685264))) & StringResources.GetCachedString(1276644587), entries.Value(StringResources.GetCachedString(1277003928)) & StringResources.GetCachedString(1276641789) & entries.Value(StringResources.GetCachedString(1277004799)), Formata_Data(entries.ValueDate(StringResources.GetCachedString(1277010002)), FormatoDatas.ddMMyyyy) & StringResources.GetCachedString(1277011339) & Formata_Data(endDate, FormatoDatas.ddMMyyyy), If(entries.ValueDate(StringResources.GetCachedString(1277010307)) > #1/1/1753#, StringResources.GetCachedString(1277011352) & Formata_Data(entries.ValueDate(StringResources.GetCachedString(1277010307)), FormatoDatas.ddMMyyyy), String.Empty), If(Trim(entries.Value(StringResources.GetCachedString(1276847129))) = String.Empty, String.Empty, StringResources.GetCachedString(1277011432) & entries.Value(StringResources.GetCachedString(1276847129))) & If(Trim(entries.Value(StringResources.GetCachedString(1277010321))) = String.Empty, String.Empty, StringResources.GetCachedString(1277011444) & entries.Value(StringResources.GetCachedString(1277010321))), ImpZeros(If(Val(entries.Value(StringResources.GetCachedString(1277010400))) <= 0, 2, entries.ValueInteger(StringResources.GetCachedString(1277010400))), 2), Trim(entries.Value(StringResources.GetCachedString(1277010426))), StringResources.GetCachedString(1277011403), StringResources.GetCachedString(1277011202), String.Empty, processDate, bankData, isAnnual, referenceStart, referenceEnd)
                        Else
                            printer.PrintDetailedLabel(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1276644595) & Formata_CNPJ(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276679439))), entries.Value(StringResources.GetCachedString(1276869894)) & StringResources.GetCachedString(1276645193) & Val(entries.Value(StringResources.GetCachedString(1276685264))) & StringResources.GetCachedString(1276644587), entries.Value(StringResources.GetCachedString(1277003928)) & StringResources.GetCachedString(1276641789) & entries.Value(StringResources.GetCachedString(1277004799)), Formata_Data(entries.ValueDate(StringResources.GetCachedString(1277010002)), FormatoDatas.ddMMyyyy) & StringResources.GetCachedString(1277011339) & Formata_Data(endDate, FormatoDatas.ddMMyyyy), If(entries.ValueDate(StringResources.GetCachedString(1277010307)) > #1/1/1753#, StringResources.GetCachedString(1277011352) & Formata_Data(entries.ValueDate(StringResources.GetCachedString(1277010307)), FormatoDatas.ddMMyyyy), String.Empty), If(Trim(entries.Value(StringResources.GetCachedString(1276847129))) = String.Empty, String.Empty, StringResources.GetCachedString(1277011432) & entries.Value(StringResources.GetCachedString(1276847129))) & If(Trim(entries.Value(StringResources.GetCachedString(1277010321))) = String.Empty, String.Empty, StringResources.GetCachedString(1277011444) & entries.Value(StringResources.GetCachedString(1277010321))), ImpZeros(If(Val(entries.Value(StringResources.GetCachedString(1277010400))) <= 0, 2, entries.ValueInteger(StringResources.GetCachedString(1277010400))), 2), Trim(entries.Value(StringResources.GetCachedString(1277010426))), StringResources.GetCachedString(1277011403), StringResources.GetCachedString(1277011309), Formata_Data(endDate, FormatoDatas.ddMMyyyy), processDate, bankData, isAnnual, referenceStart, referenceEnd)
                        End If
                        ' Each label is followed by a one-second pause between DoEvents calls, so
                        ' the window keeps handling messages while labels print. Ten entries add
                        ' about ten seconds.
                        Application.DoEvents()
                        Thread.Sleep(1000)
                        Application.DoEvents()
                        entries.MoveNext()
                    Loop
                End If
                ' The entries reference is dropped before the next record's query fills the same
                ' variable.
                entries = Nothing
                records.MoveNext()
            Loop
            printer = Nothing

        End If
        records = Nothing
    End Sub

    ''' <summary>
    ''' Asks for a code and resolves it with InstallmentData.SelectRecordId. When a matching
    ''' registration exists, it starts a new record for it and fills period and date defaults. Empty
    ''' input or a declined prompt does nothing.
    ''' </summary>
    Private Sub LoadRegistrationByCode()
        Const MinimumCode As Integer = 0
        Dim input As String

        input = String.Empty
        If Visual.Forms.Digitar(StringResources.GetCachedString(1277010376), StringResources.GetCachedString(1277010238), input, 13, Visual.TiposDados.Tx, False, String.Empty) Then
            If Trim(input) <> String.Empty Then
                input = InstallmentData.SelectRecordId(Trim(input), False, String.Empty, 0)
                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276823411) & Val(input), True, StringResources.GetCachedString(1276682617)) Then
                    ' The resolved code is written to the quick search box before NewRecord runs.
                    ' The lock button is checked only while NewRecord runs and is cleared right
                    ' after, so NewRecord sees it set.
                    Me.GetQuickSearchTextBox().Text = Val(input)
                    Me.GetLockButton().Checked = True
                    Me.NewRecord(Nothing, Nothing)
                    Me.GetLockButton().Checked = False
                    Me.GetActiveCheckBox().Checked = False
                    Me.GetPhoneTextBox().Text = String.Empty
                    ' The phone box is handed to Foco through a local variable, and whatever that
                    ' variable holds afterward is stored back with SetPhoneTextBox. The same
                    ' pattern repeats further down.
                    Dim focusControl As Control = Me.GetPhoneTextBox()
                    Visual.Forms.Foco(focusControl)
                    Me.SetPhoneTextBox(focusControl)
                    Dim startDay As Integer = 0
                    Dim startMonth = 0
                    Me.GetNeighborhoodTextBox().Text = String.Empty
                    Me.GetZipCodeTextBox().Text = String.Empty
                    ' The start date defaults to the first day of the current month. The annual
                    ' box is checked when HasExistingEntry reports one.
                    Me.GetStartDatePicker().Value = NORRARA.DataHora.RetornaPrimeiroDiaMes(Today)

                    If HasExistingEntry() Then
                        Me.GetAnnualCheckBox().Checked = True
                    End If
                    Dim records As Recordset = Nothing

                    ' If the code has a row in this query, the neighborhood and zip fields get Val
                    ' of two of its fields. Otherwise FindStartPeriod, given the name number and
                    ' trimmed number text, fills startDay and startMonth and an information
                    ' message follows. When it returns False both fields stay empty.
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277013673) & Val(input) & StringResources.GetCachedString(1277010459), records) > 0 Then

                        Me.GetNeighborhoodTextBox().Text = Val(records.Value(StringResources.GetCachedString(1276647699)))

                        Me.GetZipCodeTextBox().Text = Val(records.Value(StringResources.GetCachedString(1276989734)))
                    Else
                        If InstallmentData.FindStartPeriod(CInt(Val(Me.GetNameTextBox().Text)), Trim(Me.GetNumberTextBox().Text), startDay, startMonth) Then
                            Me.GetNeighborhoodTextBox().Text = startDay
                            Me.GetZipCodeTextBox().Text = startMonth
                            Geral.MsgBox(StringResources.GetCachedString(1277013751), MsgBoxStyle.Information)
                        End If
                    End If

                    records = Nothing
                    Me.GetDatePicker().Value = Today
                    ' Setting index 0 requires the bank combo to hold at least one item.
                    Me.GetBankComboBox().SelectedIndex = 0
                    focusControl = Me.GetPhoneTextBox()
                    Visual.Forms.Foco(focusControl)
                    Me.SetPhoneTextBox(focusControl)
                    ' The city index is found through a second local that is passed to
                    ' LocalizaItemCombo and written back with SetCityComboBox. The index itself is
                    ' applied to the combo captured first.
                    Dim cityCombo As ComboBox = Me.GetCityComboBox()
                    Dim comboReference As ComboBox = Me.GetCityComboBox()
                    Dim itemIndex As Integer = Visual.Forms.LocalizaItemCombo(comboReference, StringResources.GetCachedString(1276651315))
                    Me.SetCityComboBox(comboReference)
                    cityCombo.SelectedIndex = itemIndex
                    ' Returning here skips the not-found branch below.
                    Exit Sub
                Else
                    ' When no registration matches, a warning is shown and a blank record is
                    ' started only if Val of the resolved code is zero or more. A negative value
                    ' such as -5 returns without either.
                    If Val(input) >= MinimumCode Then
                        Geral.MsgBox(StringResources.GetCachedString(1277013507), MsgBoxStyle.Exclamation)
                        Me.NewRecord(Nothing, Nothing)
                    End If
                End If
            End If
        End If

    End Sub

End Class
