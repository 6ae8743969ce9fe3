' Loads one stored record into the edit form and keeps the dependent fields, checkboxes and grids
' in step with it. LoadRecord queries by record number and product code. It either copies each
' column into its control or resets every control, then calls the change handlers so that
' visibility follows the loaded values. Whether or not a row was found, it fills two more grids
' keyed on the same two values. Smaller handlers fill related boxes from lookups on the session
' database and show or hide controls by what those lookups return. While a load runs, the form is
' disabled and shows the wait cursor.
Partial Public NotInheritable Class RecordEditForm3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refreshes GetStartCodeText from the customer code and clears the period box, then hands over
    ''' to RefreshRegistryState for the branch-dependent controls. Val turns an empty or non-numeric
    ''' customer code into 0, so the lookup still runs.
    ''' </summary>
    Private Sub OnSearchClick2(ByVal sender As Object, ByVal e As System.EventArgs)
        GetStartCodeText.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & Val(CustomerCodeText.Text), False)
        GetPeriodTextBox.Text = String.Empty
        If Enabled Then UpdateEditState(False)
        RefreshRegistryState(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Sets three controls from lookups keyed on the branch name and the customer code. Single
    ''' quotes in the branch text are doubled so the text can sit inside a quoted literal in the
    ''' built condition. The search label shows only when the second lookup's value is exactly 1.
    ''' </summary>
    Private Sub RefreshRegistryState(ByVal sender As Object, ByVal e As System.EventArgs)
        GetEndCodeText.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276702072), StringResources.GetCachedString(1276648071) & Replace(GetBranchNameBox.Text, "'", "''") & StringResources.GetCachedString(1276502650) & Val(CustomerCodeText.Text), False)
        Dim showLabel As Boolean = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276502927), StringResources.GetCachedString(1276702072), StringResources.GetCachedString(1276648071) & Replace(GetBranchNameBox.Text, "'", "''") & StringResources.GetCachedString(1276502650) & Val(CustomerCodeText.Text), False)) = 1
        GetSearchLabel1.Visible = showLabel
        StatusNoteLabel.Text = StringResources.GetCachedString(1276519147)
        ' Four outcomes: no matching row hides and unchecks all three checks; 999 from the
        ' customer lookup hides them and shows the note with its alternate text; 0 from the branch
        ' lookup unchecks them and shows the default note; any other value shows the checks but
        ' keeps their checked state. Empty lookups give Val 0, so they take the third path.
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276702072), StringResources.GetCachedString(1276648071) & Replace(GetBranchNameBox.Text, "'", "''") & StringResources.GetCachedString(1276502650) & Val(CustomerCodeText.Text), True, StringResources.GetCachedString(1276682617)) Then
            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276872109), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & Val(CustomerCodeText.Text), False)) = 999 Then
                GetConfirmCheck.Visible = False
                GetConfirmCheck.Checked = False
                GetExportCheck.Visible = False
                GetExportCheck.Checked = False
                GetPrintHeaderCheck.Visible = False
                GetPrintHeaderCheck.Checked = False
                StatusNoteLabel.Text = StringResources.GetCachedString(1276527486)
                StatusNoteLabel.Visible = True
            ElseIf Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276872145), StringResources.GetCachedString(1276702072), StringResources.GetCachedString(1276648071) & Replace(GetBranchNameBox.Text, "'", "''") & StringResources.GetCachedString(1276502650) & Val(CustomerCodeText.Text), False)) = 0 Then
                ' GetConfirmCheck is unchecked here but its visibility is left as it was before
                ' this call.
                GetConfirmCheck.Checked = False
                GetExportCheck.Visible = False
                GetExportCheck.Checked = False
                GetPrintHeaderCheck.Visible = False
                GetPrintHeaderCheck.Checked = False
                StatusNoteLabel.Visible = True
            Else
                GetConfirmCheck.Visible = True
                GetExportCheck.Visible = True
                StatusNoteLabel.Visible = False
                GetPrintHeaderCheck.Visible = True
            End If
        Else
            GetConfirmCheck.Checked = False
            GetExportCheck.Visible = False
            GetExportCheck.Checked = False
            GetConfirmCheck.Visible = False
            StatusNoteLabel.Visible = False
            GetPrintHeaderCheck.Visible = False
            GetPrintHeaderCheck.Checked = False

        End If
        ' The period box is cleared on every call, so any caller that needs a period must set it
        ' afterwards. The UpdateEditState call is skipped while the form is disabled, as it is
        ' during LoadRecord.
        GetPeriodTextBox.Text = String.Empty
        If Enabled Then UpdateEditState(False)

    End Sub

    ''' <summary>
    ''' Either fills every control from the matching record or resets them all. It ends with the
    ''' same grid loads and re-enabling in both cases. It does nothing when _isBusy is set or
    ''' LoadLockCheck is checked.
    ''' </summary>
    Public Sub LoadRecord()
        Dim record As NORRARA.Dados.Recordset = Nothing
        Dim database As NORRARA.Dados.BaseDadosX
        If _isBusy Then Exit Sub
        If LoadLockCheck.Checked Then Exit Sub
        Enabled = False
        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
        GetInfoFlag.Disabled = True
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276526782) & NORRARA.Numeros.ValExStr(RecordNumberText.Text, True) & StringResources.GetCachedString(1276871736) & Replace(GetProductCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), record, String.Empty, True, String.Empty, False) > 0 Then
            ' When the full-access check holds and the logger's unit code differs from the
            ' record's column (the same column later copied into GetTotalTextBox), the load is
            ' abandoned. The form, cursor and flag are restored here, because this exit skips the
            ' common tail and both trailing grid loads.
            If AccessControl.HasFullAccess() AndAlso AppSession.Session.Logger.GetUnitCode() <> Val(record.Value(StringResources.GetCachedString(1276682506))) Then
                Enabled = True
                AccessControl.ShowInfo(StringResources.GetCachedString(1276526828))
                AddNewRecord(GetNewButton, New EventArgs())
                NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                GetInfoFlag.Disabled = False
                Exit Sub
            End If
            GetStartDatePicker.Value = record.ValueDate(StringResources.GetCachedString(1276822729))
            GetEndDatePicker.Value = record.ValueDate(StringResources.GetCachedString(1276867942))
            _lastOpenedDate = record.ValueDate(StringResources.GetCachedString(1276896312))
            _amount = CDec(record.ValueDouble(StringResources.GetCachedString(1276896272), 9))
            GetGroupCodeText.Text = record.Value(StringResources.GetCachedString(1276650351))
            GetProductNoteText.Text = record.Value(StringResources.GetCachedString(1276644303))
            GetSupplierNameBox.Text = record.Value(StringResources.GetCachedString(1276685264))
            CustomerCodeText.Text = record.Value(StringResources.GetCachedString(1276870051))
            GetBranchNameBox.Text = record.Value(StringResources.GetCachedString(1276872098))
            RefreshRegistryState(GetBranchNameBox, New System.EventArgs())
            GetStatusTextBox.Text = record.Value(StringResources.GetCachedString(1276868179))
            GetTotalTextBox.Text = record.Value(StringResources.GetCachedString(1276682506))
            ' Called after GetTotalTextBox is set. The remarks and trade name texts are assigned
            ' after it, so the clearing it does for a total of 0 or less does not remove the
            ' loaded texts.
            UpdateDetailVisibility(GetTotalTextBox, New System.EventArgs())
            GetSubgroupNameBox.Text = ReportHelper.FormatTwoDecimals(record.Value(StringResources.GetCachedString(1276651479)), String.Empty)
            GetPeriodNoteBox.Text = ReportHelper.FormatTwoDecimals(record.Value(StringResources.GetCachedString(1276848453)), String.Empty)
            GetRemarksTextBox.Text = ReportHelper.FormatTwoDecimals(record.Value(StringResources.GetCachedString(1276878762)), String.Empty)
            TradeNameTextBox.Text = ReportHelper.FormatTwoDecimals(record.Value(StringResources.GetCachedString(1277127681)), String.Empty)
            ' Not binds looser than =, so the test reads Not (Val(...) = 0). Any nonzero number
            ' checks the box, and empty or non-numeric text unchecks it.
            GetConfirmCheck.Checked = Not Val(record.Value(StringResources.GetCachedString(1276527742))) = 0
            GetStartDatePicker2.Value = record.ValueDate(StringResources.GetCachedString(1276126677))
            DurationTimeBox.SetTime(NORRARA.Formatacao.Formata_Hora(NORRARA.DataHora.ConvDecimalHora(NORRARA.Numeros.ValExStr(record.Value(StringResources.GetCachedString(1276527726))), False, String.Empty, False), False))
            GetPrintHeaderCheck.Checked = Not Val(record.Value(StringResources.GetCachedString(1276527693))) = 0
            ChargeDatePicker.Value = record.ValueDate(StringResources.GetCachedString(1276528032))
            database = AppSession.GetDatabase()
            ' The general grid is loaded only when the record exists; the reset branch calls
            ' ClearRows instead. The session database is read into a local, passed to AddSql, and
            ' written back afterwards.
            GetGeneralGrid.AddSql(database, StringResources.GetCachedString(1276526645) & NORRARA.Numeros.ValExStr(RecordNumberText.Text, True) & StringResources.GetCachedString(1277079172) & Replace(GetProductCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276526672), False, True, False)
            AppSession.SetDatabase(database)
            ' Each option check is made visible only when it is checked. An unchecked one keeps
            ' whatever visibility RefreshRegistryState or earlier handlers left it with.
            GetExportCheck.Checked = Not Val(record.Value(StringResources.GetCachedString(1276527780))) = 0
            If GetExportCheck.Checked Then GetExportCheck.Visible = True
            SecondOptionCheck.Checked = Not Val(record.Value(StringResources.GetCachedString(1276527834))) = 0
            If SecondOptionCheck.Checked Then SecondOptionCheck.Visible = True
            ThirdOptionCheck.Checked = Not Val(record.Value(StringResources.GetCachedString(1276527672))) = 0
            If ThirdOptionCheck.Checked Then ThirdOptionCheck.Visible = True
            GetPrintHeaderCheck.Checked = Not Val(record.Value(StringResources.GetCachedString(1276527693))) = 0
            If GetPrintHeaderCheck.Checked Then GetPrintHeaderCheck.Visible = True
            ' One field drives two boxes. Its value 0 clears both, 1 sets only KeyTypeCheck, and 2
            ' sets both. GetAllItemsCheck is assigned after OnOptionsCheckChanged, so the record's
            ' value is what remains.
            KeyTypeCheck.Checked = Val(record.Value(StringResources.GetCachedString(1276122800))) > 0
            OnOptionsCheckChanged(KeyTypeCheck, New System.EventArgs())
            GetAllItemsCheck.Checked = (Val(record.Value(StringResources.GetCachedString(1276122800))) = 2)
            GetPrintDetailsCheck.Checked = Not Val(record.Value(StringResources.GetCachedString(1276527763))) = 0
            GetPrintTotalsCheck.Checked = Not Val(record.Value(StringResources.GetCachedString(1276527858))) = 0
            If GetPrintTotalsCheck.Checked Then GetPrintTotalsCheck.Visible = True
            ' The handlers are called directly, after every check has its loaded value, so the
            ' controls that depend on them match the record. The reset branch makes the same calls
            ' in the same order.
            OnExportCheckChanged(GetExportCheck, New EventArgs())
            OnDueCheckChanged(SecondOptionCheck, New EventArgs())
            OnIssueCheckChanged(ThirdOptionCheck, New EventArgs())
            OnPrintDetailsCheckChanged(GetPrintDetailsCheck, New EventArgs())
            OnPrintTotalsCheckChanged(GetPrintTotalsCheck, New EventArgs())

            GetPeriodTextBox.Text = record.Value(StringResources.GetCachedString(1276872131))
            ExportDatePicker.Value = record.ValueDate(StringResources.GetCachedString(1276527806))
            GetDueDatePicker.Value = record.ValueDate(StringResources.GetCachedString(1276527653))
            GetIssueDatePicker.Value = record.ValueDate(StringResources.GetCachedString(1276527635))
            GetStatusFilterText.Text = ReportHelper.FormatTwoDecimals(record.Value(StringResources.GetCachedString(1276503035)), String.Empty)
            GetPeriodEndPicker.Value = record.ValueDate(StringResources.GetCachedString(1276527840))
            GetPeriodDuePicker.Value = record.ValueDate(StringResources.GetCachedString(1276527808))
            ' The found branch ends with RefreshTotals(False) and Signal(0); the reset branch uses
            ' True and 1.
            RefreshTotals(False)
            GetInfoFlag.Signal(0)
        Else
            ' Reset path: start and end dates become today, while the other date pickers and
            ' _lastOpenedDate all get the same fixed date literal.
            GetStartDatePicker.Value = Today
            GetEndDatePicker.Value = Today
            _lastOpenedDate = #1/1/1753#
            _amount = CDec(0)
            GetGroupCodeText.Text = String.Empty
            GetSupplierNameBox.Text = String.Empty
            GetStatusTextBox.Text = String.Empty
            GetProductNoteText.Text = String.Empty
            CustomerCodeText.Text = String.Empty
            GetBranchNameBox.Text = String.Empty
            RefreshRegistryState(GetBranchNameBox, New System.EventArgs())
            GetTotalTextBox.Text = String.Empty
            UpdateDetailVisibility(GetTotalTextBox, New System.EventArgs())
            GetSubgroupNameBox.Text = String.Empty
            GetPeriodNoteBox.Text = String.Empty
            GetRemarksTextBox.Text = String.Empty
            TradeNameTextBox.Text = String.Empty
            GetConfirmCheck.Checked = False
            GetStartDatePicker2.Value = #1/1/1753#
            ' The duration box is reset from a cached string rather than left empty.
            DurationTimeBox.SetTime(StringResources.GetCachedString(1276940329))
            GetPrintHeaderCheck.Checked = False
            ChargeDatePicker.Value = #1/1/1753#
            GetGeneralGrid.ClearRows()
            GetPeriodTextBox.Text = String.Empty
            GetExportCheck.Checked = False
            ExportDatePicker.Value = #1/1/1753#
            SecondOptionCheck.Checked = False
            GetDueDatePicker.Value = #1/1/1753#
            ThirdOptionCheck.Checked = False
            GetIssueDatePicker.Value = #1/1/1753#
            GetStatusFilterText.Text = String.Empty
            KeyTypeCheck.Checked = False
            OnOptionsCheckChanged(KeyTypeCheck, New System.EventArgs())
            GetPrintDetailsCheck.Checked = False
            GetPeriodEndPicker.Value = #1/1/1753#
            GetPrintTotalsCheck.Checked = False
            GetPeriodDuePicker.Value = #1/1/1753#
            OnExportCheckChanged(GetExportCheck, New System.EventArgs())
            OnDueCheckChanged(SecondOptionCheck, New System.EventArgs())
            OnIssueCheckChanged(ThirdOptionCheck, New System.EventArgs())
            OnPrintDetailsCheckChanged(GetPrintDetailsCheck, New System.EventArgs())
            OnPrintTotalsCheckChanged(GetPrintTotalsCheck, New System.EventArgs())
            RefreshTotals(True)
            GetInfoFlag.Signal(1)
        End If
        ' Runs after either branch. The tooltip and edit state are recomputed, and both grids are
        ' reloaded from the record number and product code, even when no record was found.
        UpdateCountTooltip()
        UpdateEditState(False)

        database = AppSession.GetDatabase()
        GetSearchResultsGrid.AddSql(database, StringResources.GetCachedString(1276527026) & NORRARA.Numeros.ValExStr(RecordNumberText.Text, True) & StringResources.GetCachedString(1276879808) & Replace(GetProductCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276879657) & 1 & StringResources.GetCachedString(1276530370), False, True, False)
        AppSession.SetDatabase(database)
        database = AppSession.GetDatabase()
        GetRecordGrid.AddSql(database, StringResources.GetCachedString(1276530193) & 14 & StringResources.GetCachedString(1276530471) & Replace(GetProductCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276530446) & NORRARA.Numeros.ValExStr(RecordNumberText.Text, True) & StringResources.GetCachedString(1276530551), False, True, False)
        AppSession.SetDatabase(database)
        ' Selects the first row only when the grid has rows.
        If GetSearchResultsGrid.Rows > 0 Then GetSearchResultsGrid.Row = 0
        ' The cursor, Enabled and the info flag are restored in reverse of how they were set at
        ' the start.
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        Enabled = True
        GetInfoFlag.Disabled = False
    End Sub

    ''' <summary>
    ''' Only forwards to LoadRecord, so its _isBusy and LoadLockCheck guards apply here too.
    ''' </summary>
    Private Sub ReloadRecord()
        LoadRecord()
    End Sub

    ''' <summary>
    ''' Looks up GetNameTextBox by the numeric total. A total of 0 or less hides the remarks and
    ''' trade name controls and clears their text; for example, empty, non-numeric or "0" all hide
    ''' them. A positive total shows them but does not restore any cleared text.
    ''' </summary>
    Private Sub UpdateDetailVisibility(ByVal sender As Object, ByVal e As System.EventArgs)
        GetNameTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276644309) & Val(GetTotalTextBox.Text), False)
        If Val(GetTotalTextBox.Text) <= 0 Then
            GetDetailLabel3.Visible = False
            GetRemarksTextBox.Visible = False
            GetRemarksTextBox.Text = String.Empty
            TradeNameLabel.Visible = False
            TradeNameTextBox.Visible = False
            TradeNameTextBox.Text = String.Empty
        Else
            GetDetailLabel3.Visible = True
            GetRemarksTextBox.Visible = True
            TradeNameLabel.Visible = True
            TradeNameTextBox.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Fills GetSubgroupCodeText from a lookup keyed on the product code, with its quotes doubled.
    ''' </summary>
    Private Sub UpdateDescription(ByVal sender As Object, ByVal e As System.EventArgs)
        GetSubgroupCodeText.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & Replace(GetProductCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)
    End Sub

    ''' <summary>
    ''' Same forwarding as ReloadRecord; both share LoadRecord's guards.
    ''' </summary>
    Private Sub RefreshRecord()
        LoadRecord()
    End Sub

    ''' <summary>
    ''' Looks up the numeric value of the supplier box. A hit fills five boxes; a miss clears only
    ''' the supplier code and the total, and leaves the status, customer code and branch boxes as
    ''' they were.
    ''' </summary>
    Private Sub LoadCustomerName(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim record As NORRARA.Dados.Recordset = Nothing
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276122324) & Val(GetSupplierNameBox.Text), record, String.Empty, True, String.Empty, False) > 0 Then
            GetSupplierCodeText.Text = record.Value(StringResources.GetCachedString(1276645214))
            GetStatusTextBox.Text = record.Value(StringResources.GetCachedString(1276868179))
            CustomerCodeText.Text = record.Value(StringResources.GetCachedString(1276870051))
            GetBranchNameBox.Text = record.Value(StringResources.GetCachedString(1276872098))
            ' Passing through Val turns the column into a number, so a value such as "007" shows
            ' as "7".
            GetTotalTextBox.Text = Val(record.Value(StringResources.GetCachedString(1276682506)))
        Else
            GetSupplierCodeText.Text = String.Empty
            GetTotalTextBox.Text = String.Empty
        End If
        record = Nothing
    End Sub

    ''' <summary>
    ''' Adds a row only when the looked-up value is positive. Column 0 gets the date, column 1 the
    ''' value and column 2 the pending count, and then grd_CalculaOutros runs for that row with 4. A
    ''' lookup of 0 adds nothing.
    ''' </summary>
    Public Sub AddGridRow(ByVal entryDate As Date)
        Dim value As Double = ReportHelper.FormatTwoDecimals(BillingCalculator.LookupValueByAmount(NORRARA.Numeros.ValEx(RecordNumberText.Text, 0), GetProductCodeBox.Text), String.Empty)
        If value > 0 Then
            Dim row As Integer = GetRecordGrid.AddRow()
            GetRecordGrid.TextMatrix(row, 0) = entryDate
            GetRecordGrid.TextMatrix(row, 1) = value
            GetRecordGrid.TextMatrix(row, 2) = BillingCalculator.GetPendingCount(False, 0)
            grd_CalculaOutros(row, 4, False)
        End If
    End Sub

    ''' <summary>
    ''' Opens the lookup dialog with GetStatusTextBox as its target box.
    ''' </summary>
    Private Sub OpenLookup(ByVal sender As Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643678), GetStatusTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' The status code is copied into the lookup form only when ShowOrActivateForm returns True.
    ''' </summary>
    Public Sub OnLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CategoryLookupForm, False, False, True, True, StringResources.GetCachedString(1276643678), DialogMode.Normal, DialogResult.None) Then My.Forms.CategoryLookupForm.CodeTextBox.Text = GetStatusTextBox.Text
    End Sub

    ''' <summary>
    ''' Fills the description from the status code. The group code is built only when it is blank
    ''' and a description was found: description, a separator, the abbreviated month name of the end
    ''' date in upper case, another separator, and the year.
    ''' </summary>
    Private Sub FillDescriptionFromMonth(ByVal sender As Object, ByVal e As System.EventArgs)
        GetDescriptionText.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) & Val(GetStatusTextBox.Text), False)
        If Trim(GetGroupCodeText.Text) = String.Empty And Trim(GetDescriptionText.Text) <> String.Empty Then
            GetGroupCodeText.Text = GetDescriptionText.Text & StringResources.GetCachedString(1276644595) & UCase(MonthName(GetEndDatePicker.Value.Month, True) & StringResources.GetCachedString(1276685616) & GetEndDatePicker.Value.Year)
        End If
    End Sub

    ''' <summary>
    ''' Shows a message and stops when no row matches the record number and product code. Otherwise
    ''' it disables the form around PrintDocuments and passes it a single key made of the product
    ''' code, a separator and the numeric record number. Afterwards the form is brought to the front
    ''' and refocused.
    ''' </summary>
    Private Sub OpenDocumentDialog(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276708845), StringResources.GetCachedString(1276823411) & NORRARA.Numeros.ValExStr(RecordNumberText.Text, True) & StringResources.GetCachedString(1276871736) & Replace(GetProductCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276529827), MsgBoxStyle.Exclamation, String.Empty) : Exit Sub
        Enabled = False
        Dim builder As New ReportBuilder2()
        builder.PrintDocuments(New String() {GetProductCodeBox.Text & StringResources.GetCachedString(1276851965) & NORRARA.Numeros.ValEx(RecordNumberText.Text, 0)}, Me.Name, False, True, False)
        builder = Nothing
        Enabled = True
        BringToFront()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

    ''' <summary>
    ''' Output mode is WordDoc only for this one call. It is then set to Disp whatever it was
    ''' before, including when OpenDocumentDialog exits early.
    ''' </summary>
    Private Sub OnPrintClick(ByVal sender As Object, ByVal e As System.EventArgs)
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.WordDoc
        OpenDocumentDialog(DocumentButton, New System.EventArgs())
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Disp
    End Sub

    ''' <summary>
    ''' An empty or non-numeric lookup gives a count of 0 and the default texts. A count of 1 shows
    ''' the count with no suffix; 3 shows it with the plural suffix appended, both in the link and
    ''' in its tooltip.
    ''' </summary>
    Private Sub UpdateCountTooltip()
        Dim count As Integer = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277138296), StringResources.GetCachedString(1276708845), StringResources.GetCachedString(1276870961) & Replace(Trim(GetProductCodeBox.Text), "'", "''") & StringResources.GetCachedString(1276870915) & NORRARA.Numeros.ValExStr(RecordNumberText.Text, True), False)))
        If count > 0 Then
            HistoryLink.Text = StringResources.GetCachedString(1277138256) & count & StringResources.GetCachedString(1277138696) & If(count > 1, StringResources.GetCachedString(1277138711), String.Empty)
            HelpTip.SetToolTip(HistoryLink, StringResources.GetCachedString(1276517727) & count & StringResources.GetCachedString(1277138696) & If(count > 1, StringResources.GetCachedString(1277138711), String.Empty))
        Else
            HistoryLink.Text = StringResources.GetCachedString(1277137544)
            HelpTip.SetToolTip(HistoryLink, StringResources.GetCachedString(1276516993))
        End If
    End Sub
End Class
