' Edits one record keyed by the number in MainCodeBox, with its item rows in ItemsGrid, a detail
' list in DetailGrid, an attachment and generated installments. When MainCodeBox raises
' TextChangedTimer, LoadRecord fills the controls from the database and reprices the rows;
' RecalculateInstallments fills column 5, and UpdateTotals multiplies columns 4 and 5 into column
' 6 and TotalBox. OnSaveClick checks the header, the schedule fields and every row in a fixed
' order. It then writes the header, deletes and rewrites the item rows, and calls
' GenerateInstallments, which reads TotalBox. isLoading and the Enabled state of CategoryCombo and
' FixedCheck hold back recalculation during bulk changes, and Initialize must run once before use.
Partial Public NotInheritable Class ContractForm
    ''' <summary>
    ''' Fills CategoryCombo in Initialize and builds the report file name and file in
    ''' OnPrintPreviewClick; OnFormClosing sets it to Nothing.
    ''' </summary>
    Private reportExporter As New ReportExporter2
    ''' <summary>
    ''' True while LoadRecord or RecalculateInstallments changes many cells; UpdateTotals does
    ''' nothing while it is set, so totals are worked out once afterwards rather than per cell.
    ''' </summary>
    Private isLoading As Boolean
    ''' <summary>
    ''' Result of the last header write in OnSaveClick. It decides whether the item rows and
    ''' installments are rewritten and which status StatusFlag shows, and it stays readable from
    ''' outside the form.
    ''' </summary>
    Public SavedOk As Boolean
    ''' <summary>
    ''' Passed negated as two arguments of the header TBGravaRegistro call in OnSaveClick; it is not
    ''' read anywhere else in this form.
    ''' </summary>
    Public SuppressPrompts As Boolean
    ''' <summary>
    ''' Set only at the end of Initialize; later Initialize calls without force skip all set-up.
    ''' </summary>
    Private initialized As Boolean

    Private Sub OnLockCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LockButton.CheckedChanged
        ' UpdateAttachments hides the attachment panel while the lock is checked and re-evaluates
        ' it once the lock is cleared.
        UpdateAttachments()

    End Sub

    Private Sub OnRecurringCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecurringCheck.CheckedChanged
        ' Checking shows EndDatePicker starting at today. Unchecking hides it and stores
        ' #1/1/1753#, the value this form uses as an empty date (LoadRecord writes it for new
        ' records and OnSaveClick rejects it in ToDatePicker). The Partners tab is then
        ' re-evaluated because it depends on this box.
        If RecurringCheck.Checked Then
            EndDatePicker.Visible = True
            EndDatePicker.Value = Today
            RecurringCheck.Text = StringResources.GetCachedString(1276510935)
        Else
            EndDatePicker.Visible = False
            EndDatePicker.Value = #1/1/1753#
            RecurringCheck.Text = StringResources.GetCachedString(1276122800)
        End If
        UpdatePartnersTab()
    End Sub

    Private Sub UpdatePartnersTab()
        ' The Partners tab is shown only when the record is not recurring and Val of the kind text
        ' is above zero. Val reads leading digits, so text starting with "1" gives 1 and text
        ' starting with a letter gives 0. OnSaveClick switches to index 2 when this tab is
        ' present.
        NORRARA.Visual.Forms.ExibeTab(Me.MainTabs, Me.PartnersTab, Not (RecurringCheck.Checked) And Val(KindCombo.Text) > 0, 2)

    End Sub

    Private Sub OnKindChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KindCombo.SelectedIndexChanged
        ' Kind 1 is the kind that needs a partner: it reveals the partner code, search, name and
        ' link controls, and OnSaveClick and GenerateInstallments treat kind 1 specially. Other
        ' kinds change neither these controls nor NoteLabel here.
        If Val(KindCombo.Text) = 1 Then
            PartnerLinkLabel.Visible = True
            PartnerCodeBox.Visible = True
            PartnerSearchButton.Visible = True
            PartnerNameBox.Visible = True
            NoteLabel.Text = StringResources.GetCachedString(1276171941)
        End If

        ' Runs for every kind, so the Partners tab follows the kind even when the branch above is
        ' skipped.
        UpdatePartnersTab()
    End Sub

    Private Sub OnPrintClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintButton.Click
        ' Printing reuses the preview handler with output switched to Impressora. Afterwards the
        ' mode is set to Visualizar regardless of its value before.
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Impressora
        ' The preview handler's existence checks, option dialog and file generation run unchanged;
        ' only AppSession.OutputMode differs while it runs.
        OnPrintPreviewClick(Me.PrintPreviewButton, New System.EventArgs)
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Visualizar

    End Sub

    ''' <summary>
    ''' Opens the lookup named by the cached string against PartnerCodeBox; any text change in that
    ''' box runs OnPartnerCodeChanged, which refreshes PartnerNameBox.
    ''' </summary>
    Private Sub OnPartnerSearchClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PartnerSearchButton.Click
        Dim formName As String
        formName = StringResources.GetCachedString(1276646435)
        FormStateHelpers.ShowLookupDialog(formName, Me.PartnerCodeBox, "", "", AddressSearchForm.FieldSlot.None, "")

    End Sub

    ''' <summary>
    ''' Same lookup pattern for ContractCodeBox, whose text change refreshes ContractNameBox and may
    ''' fill an empty DescriptionBox.
    ''' </summary>
    Private Sub OnContractSearchClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContractSearchButton.Click
        Dim formName As String
        formName = StringResources.GetCachedString(1276643712)
        FormStateHelpers.ShowLookupDialog(formName, Me.ContractCodeBox, "", "", AddressSearchForm.FieldSlot.None, "")

    End Sub

    ''' <summary>
    ''' Same lookup pattern for ClientCodeBox, whose text change refreshes ClientNameBox.
    ''' </summary>
    Private Sub OnClientSearchClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClientSearchButton.Click
        Dim formName As String
        formName = StringResources.GetCachedString(1276646232)
        FormStateHelpers.ShowLookupDialog(formName, Me.ClientCodeBox, "", "", AddressSearchForm.FieldSlot.None, "")

    End Sub

    ''' <summary>
    ''' Both the main record and the contract must pass TBRegistroExiste, in that order, before any
    ''' print option is offered. Each code goes through Val and then CStr before it is appended to
    ''' the filter, so "  42" becomes "42" and an empty box becomes "0".
    ''' </summary>
    Private Sub OnPrintPreviewClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewButton.Click
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276662113), StringResources.GetCachedString(1276823411) & CStr(Val(MainCodeBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276510762), MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If

        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276755593), StringResources.GetCachedString(1276644309) & CStr(Val(ContractCodeBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276458055), MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If

        ' Only one option is offered. A return of -1 leaves the form as it is, and only a return
        ' of 1 produces a file.
        Dim options As String() = New String() {StringResources.GetCachedString(1276510735)}
        Dim selection As Object = Nothing
        Dim fileName As String
        Dim choice As Integer

        choice = ReportHelper.ShowPrintOptions(options, selection, Me.Name, 0, 0, "", False)
        If choice <> -1 Then
            If choice = 1 Then
                ' The file name is built from the contract code. An empty name stops the preview
                ' with a message before GenerateReportFile is called.
                fileName = reportExporter.FormatCode(CInt(Val(ContractCodeBox.Text)))
                If fileName = "" Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276510796), MsgBoxStyle.Exclamation, "")
                    Exit Sub
                End If

                ' The report is generated for the main code into the file named from the contract
                ' code, and the file is handed to ExecutarCMD only when generation returns True.
                If reportExporter.GenerateReportFile(CInt(Val(MainCodeBox.Text)), fileName) Then
                    NORRARA.Geral.ExecutarCMD(fileName, "", False, True)
                End If
            End If

            ' Reached for every choice other than -1, including choices other than 1, so the form
            ' comes back to the front even when no file was made.
            Me.BringToFront()
            NORRARA.Visual.Forms.Foco(Me, True, True)
        End If

    End Sub

    Private Sub OnFormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Stores the current tab; Initialize calls RestoreSelectedTab on the same control.
        FormStateHelpers.SaveSelectedTab(Me.MainTabs)

        ' From here on reportExporter is Nothing for the rest of the form's life.
        Me.reportExporter = Nothing

    End Sub

    Private Sub OnDeleteClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' Deletion needs the Delete mode of the same access check that save and attachment removal
        ' use in Edit mode.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643738), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, "", False) Then
            ' A record that still has an attachment under category Contratos, sequence 0, cannot
            ' be deleted, so the attachment has to be removed first.
            If AppSession.Session.FieldValues.GetAttachmentStore().RecordExists(AttachmentStore.AttachmentCategory.Contratos, CStr(Val(MainCodeBox.Text)), 0) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276511123), MsgBoxStyle.Exclamation, "")
                Exit Sub
            End If
            ' The form stays disabled only while the database calls run and is re-enabled below
            ' whatever their outcome.
            Me.Enabled = False

            Dim deleted As Boolean
            ' Only the header delete's result is kept; the two dependent deletes run only when it
            ' succeeds.
            deleted = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276662113), StringResources.GetCachedString(1276823411) & CStr(Val(MainCodeBox.Text)), True, True, False, StringResources.GetCachedString(1276510980) & CStr(Val(MainCodeBox.Text)) & StringResources.GetCachedString(1276645316), "", "")
            If deleted Then
                ' These are the tables that the item loop in OnSaveClick and GenerateInstallments
                ' write to, with the same filter save uses before rewriting them, so a deleted
                ' header leaves no item or installment rows for its code.
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276755652), StringResources.GetCachedString(1277125378) & CStr(Val(MainCodeBox.Text)), False, True, True, StringResources.GetCachedString(1276647978), "", "")
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276755260), StringResources.GetCachedString(1277125378) & CStr(Val(MainCodeBox.Text)), False, True, True, StringResources.GetCachedString(1276647978), "", "")
                UpdateAttachments()
            End If

            Me.Enabled = True
            ' Deleted on success. Otherwise the flag shows Modified if StatusFlag is gray, else
            ' Info.
            Me.StatusFlag.Signal(If(deleted, NORRARA.Visual.InfoFlag.Flags.Deleted, If(Me.StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Modified, NORRARA.Visual.InfoFlag.Flags.Info)))

        End If

    End Sub

    Private Sub OnSaveClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Dim fieldNames As String()
        Dim row, relationCode As Integer
        Dim keyField As String

        ' Each check below shows a message, hands the offending control to Foco and exits at the
        ' first failure. Because the form is disabled only after every check has passed, an
        ' aborted save leaves it usable.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643738), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, "", False) Then
            ' Field captions pair by position with the two boxes, so MainCodeBox and
            ' DescriptionBox must both be filled.
            fieldNames = New String() {StringResources.GetCachedString(1276823421), StringResources.GetCachedString(1276819918)}
            If FormStateHelpers.ValidateRequiredFields(fieldNames, New System.Windows.Forms.TextBox() {MainCodeBox, DescriptionBox}, True) Then
                ' Val turns "", "0" and non-numeric text into 0, so all of these are rejected
                ' along with negative codes.
                If Val(MainCodeBox.Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276823372), MsgBoxStyle.Exclamation, "")
                    NORRARA.Visual.Forms.Foco(MainCodeBox, True, True)
                    Exit Sub
                End If

                ' The client is required: an empty ClientCodeBox becomes 0 and fails the existence
                ' check.
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(ClientCodeBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276825518), MsgBoxStyle.Exclamation, "")
                    NORRARA.Visual.Forms.Foco(ClientCodeBox, True, True)
                    Exit Sub
                End If

                ' The contract is optional: a code of 0 skips its check, while any other value
                ' must exist.
                If Val(ContractCodeBox.Text) <> 0 Then
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276755593), StringResources.GetCachedString(1276644309) & CStr(Val(ContractCodeBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276458055), MsgBoxStyle.Exclamation, "")
                        NORRARA.Visual.Forms.Foco(ContractCodeBox, True, True)
                        Exit Sub
                    End If
                End If
                ' #1/1/1753# is this form's empty-date value, so a To date still holding it is
                ' rejected.
                If ToDatePicker.Value = #1/1/1753# Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276511077), MsgBoxStyle.Exclamation, "")
                    NORRARA.Visual.Forms.Foco(ToDatePicker, True, True)
                    Exit Sub
                End If

                ' Equal From and To dates pass; a From date one day after To fails.
                If FromDatePicker.Value > ToDatePicker.Value Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276511065), MsgBoxStyle.Exclamation, "")
                    NORRARA.Visual.Forms.Foco(FromDatePicker, True, True)
                    Exit Sub
                End If

                ' Same selected-item data that RecalculateInstallments uses as its relation code;
                ' 0 means no relation and skips the existence check.
                relationCode = CInt(Val(NORRARA.Visual.Forms.ItemData(CategoryCombo, -1)))
                If relationCode <> 0 Then
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276684334), StringResources.GetCachedString(1276823411) & CStr(relationCode), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277114157) & CStr(relationCode) & StringResources.GetCachedString(1277114126), MsgBoxStyle.Exclamation, "")
                        NORRARA.Visual.Forms.Foco(CategoryCombo, True, True)
                        Exit Sub
                    End If
                End If

                ' The schedule fields are checked only under the same condition that shows the
                ' Partners tab, so each failure selects tab index 2 only when that tab is present.
                If Not RecurringCheck.Checked And Val(KindCombo.Text) > 0 Then
                    ' The start date must lie between From and To: later than To fails here and
                    ' earlier than From fails at the next check.
                    If StartDatePicker.Value > ToDatePicker.Value Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276510449), MsgBoxStyle.Exclamation, "")
                        If Me.MainTabs.TabPages.Contains(Me.PartnersTab) Then
                            Me.MainTabs.SelectedIndex = 2
                        End If

                        NORRARA.Visual.Forms.Foco(StartDatePicker, True, True)
                        Exit Sub
                    End If

                    If StartDatePicker.Value < FromDatePicker.Value Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276510227), MsgBoxStyle.Exclamation, "")
                        If Me.MainTabs.TabPages.Contains(Me.PartnersTab) Then
                            Me.MainTabs.SelectedIndex = 2
                        End If

                        NORRARA.Visual.Forms.Foco(StartDatePicker, True, True)
                        Exit Sub
                    End If

                    ' GenerateInstallments reads EndDayBox as the number of months between
                    ' iterations, so it must be positive.
                    If Val(EndDayBox.Text) <= 0 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276510643), MsgBoxStyle.Exclamation, "")
                        If Me.MainTabs.TabPages.Contains(Me.PartnersTab) Then
                            Me.MainTabs.SelectedIndex = 2
                        End If

                        NORRARA.Visual.Forms.Foco(EndDayBox, True, True)
                        Exit Sub
                    End If

                    ' GenerateInstallments uses StartDayBox as the day of month of each due date
                    ' it builds.
                    If Val(StartDayBox.Text) <= 0 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276510714), MsgBoxStyle.Exclamation, "")
                        If Me.MainTabs.TabPages.Contains(Me.PartnersTab) Then
                            Me.MainTabs.SelectedIndex = 2
                        End If

                        NORRARA.Visual.Forms.Foco(StartDayBox, True, True)
                        Exit Sub
                    End If

                    ' DueDayBox must lie between 1 and 28 and be no less than StartDayBox: start
                    ' 10 with due 5 fails, while start 10 with due 28 passes.
                    If Val(DueDayBox.Text) <= 0 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276510523), MsgBoxStyle.Exclamation, "")
                        If Me.MainTabs.TabPages.Contains(Me.PartnersTab) Then
                            Me.MainTabs.SelectedIndex = 2
                        End If

                        NORRARA.Visual.Forms.Foco(DueDayBox, True, True)
                        Exit Sub
                    End If

                    If Val(DueDayBox.Text) > 28 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276510586), MsgBoxStyle.Exclamation, "")
                        If Me.MainTabs.TabPages.Contains(Me.PartnersTab) Then
                            Me.MainTabs.SelectedIndex = 2
                        End If

                        NORRARA.Visual.Forms.Foco(DueDayBox, True, True)
                        Exit Sub
                    End If

                    If Val(DueDayBox.Text) < Val(StartDayBox.Text) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276513976), MsgBoxStyle.Exclamation, "")
                        If Me.MainTabs.TabPages.Contains(Me.PartnersTab) Then
                            Me.MainTabs.SelectedIndex = 2
                        End If

                        NORRARA.Visual.Forms.Foco(DueDayBox, True, True)
                        Exit Sub
                    End If

                End If

                If Not RecurringCheck.Checked Then
                    ' The partner record is required only for kind 1 on non-recurring records, the
                    ' case in which OnKindChanged shows the partner controls.
                    If Val(KindCombo.Text) = 1 Then
                        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276727786), StringResources.GetCachedString(1276644309) & CStr(Val(PartnerCodeBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276513989), MsgBoxStyle.Exclamation, "")
                            If Me.MainTabs.TabPages.Contains(Me.PartnersTab) Then
                                Me.MainTabs.SelectedIndex = 2
                            End If

                            NORRARA.Visual.Forms.Foco(PartnerCodeBox, True, True)
                            Exit Sub
                        End If
                    End If
                End If

                ' Saving goes on only when HasDuplicate returns False. When it returns True, this
                ' handler ends without a message of its own.
                If Not Me.ItemsGrid.HasDuplicate(New Integer(0) {}, StringResources.GetCachedString(1276513813), Nothing) Then
                    If Me.ItemsGrid.Rows < 0 AndAlso Val(KindCombo.Text) > 0 Then
                        If Not RecurringCheck.Checked Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276513877), MsgBoxStyle.Information, "")

                        End If

                    End If
                    ' Each row's column-0 code must exist. Single quotes are doubled before the
                    ' code is placed in the filter, so O'Neil is sent as O''Neil. The first
                    ' failure shows the 1-based row number, switches to tab 0 and puts the grid
                    ' cursor on that row's column 0.
                    For row = 0 To Me.ItemsGrid.Rows - 1
                        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Me.ItemsGrid.TextMatrix(row, 0).Replace("'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277117290) & CStr(row + 1) & StringResources.GetCachedString(1276514270) & Me.ItemsGrid.TextMatrix(row, 0) & StringResources.GetCachedString(1276686285), MsgBoxStyle.Exclamation, "")
                            Me.MainTabs.SelectedIndex = 0
                            Me.ItemsGrid.Row = row
                            Me.ItemsGrid.Col = 0
                            NORRARA.Visual.Forms.Foco(Me.ItemsGrid, True, True)
                            Exit Sub
                        End If
                    Next

                    ' The form is disabled for all the writes below and enabled again at the end
                    ' whatever SavedOk turns out to be.
                    Me.Enabled = False

                    keyField = StringResources.GetCachedString(1276823411)
                    ' A gray flag whose code already exists gets a fresh code from OnNewClick
                    ' before the write. LockButton is checked for the duration of the call, and
                    ' both LoadRecord and UpdateAttachments test it. OnNewClick also resets
                    ' FromDatePicker to today, so that date is what gets saved in this case.
                    If Me.StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276662113), keyField & CStr(Val(MainCodeBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
                        LockButton.Checked = True
                        OnNewClick(NewButton, New System.EventArgs)
                        LockButton.Checked = False
                    End If

                    ' The twenty field names pair by position with the twenty values, and
                    ' LoadRecord reads the same names back, so a new field needs entries at the
                    ' same position in both arrays. Booleans and dates are written through CStr,
                    ' and codes through Val then CStr.
                    Me.SavedOk = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276662113),
                        New String() {StringResources.GetCachedString(1277120643), StringResources.GetCachedString(1277120663), StringResources.GetCachedString(1276684334), StringResources.GetCachedString(1276727786), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276514085), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276514104), StringResources.GetCachedString(1276514053), StringResources.GetCachedString(1276460251), StringResources.GetCachedString(1276514079), StringResources.GetCachedString(1276514163), StringResources.GetCachedString(1276514113), StringResources.GetCachedString(1276514135), StringResources.GetCachedString(1276460049), StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276513455), StringResources.GetCachedString(1276513410)},
                        New String() {CStr(FixedCheck.Checked), CStr(Val(CategoryCombo.Text)), CStr(relationCode), CStr(Val(PartnerCodeBox.Text)), CStr(Val(MainCodeBox.Text)), Me.DescriptionBox.Text, CStr(Val(ContractCodeBox.Text)), CStr(Val(ClientCodeBox.Text)), Me.HistoryBox.Text, Me.ObservationBox.Text, CStr(FromDatePicker.Value), CStr(StartDatePicker.Value), CStr(ToDatePicker.Value), CStr(Val(KindCombo.Text)), CStr(Val(StartDayBox.Text)), CStr(Val(DueDayBox.Text)), CStr(Val(EndDayBox.Text)), CStr(RecurringCheck.Checked), Me.ReferenceBox.Text, CStr(EndDatePicker.Value)},
                        keyField & CStr(Val(MainCodeBox.Text)), Not Me.SuppressPrompts, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), Not Me.SuppressPrompts, False, False, "", "")

                    ' On success the item and installment rows for this code are deleted before
                    ' the grid is written again, so rows removed from the grid also leave the
                    ' table.
                    If Me.SavedOk Then
                        AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276755652), StringResources.GetCachedString(1277125378) & CStr(Val(MainCodeBox.Text)), False, True, True, StringResources.GetCachedString(1276647978), "", "")
                        AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276755260), StringResources.GetCachedString(1277125378) & CStr(Val(MainCodeBox.Text)), False, True, True, StringResources.GetCachedString(1276647978), "", "")

                        For row = 0 To Me.ItemsGrid.Rows - 1
                            ' Each row stores the main code, the column-0 item code and column 4
                            ' parsed through FormatUnitCell and ValEx. The filter combines the
                            ' code with the quoted item code.
                            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276755260),
                                New String() {StringResources.GetCachedString(1277125574), StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276847112)},
                                New Object() {Val(MainCodeBox.Text), Me.ItemsGrid.TextMatrix(row, 0), NORRARA.Numeros.ValEx(ReportHelper.FormatUnitCell(Me.ItemsGrid.TextMatrix(row, 4), "", True), NORRARA.Numeros.TiposNumerosValEx.Padrao)},
                                StringResources.GetCachedString(1277125378) & CStr(Val(MainCodeBox.Text)) & StringResources.GetCachedString(1276857679) & Me.ItemsGrid.TextMatrix(row, 0).Replace("'", "''") & StringResources.GetCachedString(1276645316),
                                False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, "", "")

                        Next row

                        ' GenerateInstallments works from TotalBox, which UpdateTotals keeps
                        ' current after every grid change.
                        GenerateInstallments()
                    End If

                    ' After a successful save the header exists, so UpdateAttachments can now show
                    ' the attachment panel.
                    UpdateAttachments()

                    Me.Enabled = True
                    ' Info on success. On failure, Modified if StatusFlag is gray, else Deleted.
                    Me.StatusFlag.Signal(If(Me.SavedOk, NORRARA.Visual.InfoFlag.Flags.Info, If(Me.StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Modified, NORRARA.Visual.InfoFlag.Flags.Deleted)))

                End If

            End If

        End If

    End Sub

    Private Sub OnFirstClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        ' Each navigation button only passes its direction to MoveRecord.
        MoveRecord(NORRARA.Dados.TiposMov.Primeiro)

    End Sub

    Private Sub OnPreviousClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.Anterior)

    End Sub

    Private Sub OnNextClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.Proximo)

    End Sub

    Private Sub OnLastClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.Ultimo)

    End Sub

    Private Sub MoveRecord(ByVal direction As NORRARA.Dados.TiposMov)
        ' Passes the current code as the filter, the code field as both the field list and the
        ' order field, and MainCodeBox as the single target box; LoadRecord handles MainCodeBox's
        ' TextChangedTimer event.
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276662113), StringResources.GetCachedString(1276823411) & CStr(Val(MainCodeBox.Text)), New String() {StringResources.GetCachedString(1276647699)}, New NORRARA.Visual.TextBox() {Me.MainCodeBox}, direction, StringResources.GetCachedString(1276647699), False, "")

    End Sub

    Private Sub OnNewClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ' TBNovoCodigo supplies the next code for the header table's code field. Initialize calls
        ' this handler with Nothing for both arguments, which are not used.
        Me.MainCodeBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276662113), StringResources.GetCachedString(1276647699), "", False, True, False, "", "")
        Me.FromDatePicker.Value = Today
        NORRARA.Visual.Forms.Foco(Me.MainCodeBox, True, True)

        ' Marks the form as Modified so that save and delete see the flag state they test with
        ' IsGray.
        Me.StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Modified)

    End Sub

    Private Sub OnMainSearchClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContractSearchButton2.Click
        Dim formName As String
        formName = StringResources.GetCachedString(1276643738)
        ' Same lookup pattern for MainCodeBox; LoadRecord handles that box's TextChangedTimer
        ' event.
        FormStateHelpers.ShowLookupDialog(formName, Me.MainCodeBox, "", "", AddressSearchForm.FieldSlot.None, "")

    End Sub

    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        ' OnFormClosed makes the same UpdateWindowList call with the same arguments.
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)

        ' With force False, only the first Load does the set-up.
        Me.Initialize(False)

    End Sub

    Private Sub OnFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        ' Disposes the form once it has closed and the window list has been updated.
        MyBase.Dispose()

    End Sub

    Public Sub Initialize(Optional ByVal force As Boolean = False)
        ' force True repeats the whole set-up, including grid columns, menus and combo contents,
        ' and ends by starting a new record.
        If force OrElse Not Me.initialized Then
            ' StatusFlag is started on MainCodeBox before any handler below signals it.
            Me.StatusFlag.Start(New System.Windows.Forms.Control() {Me.MainCodeBox})
            Me.PrintButton.PermiteImprimir(True)
            Me.PrintPreviewButton.PermiteImprimir(True)
            Me.FixedCheck.Enabled = AccountingRules.IsSettingThreeEnabled()


            ' CategoryCombo is disabled while it is filled and defaulted, so OnCategoryChanged
            ' skips RecalculateInstallments. The explicit call therefore only applies that
            ' handler's text check.
            Me.CategoryCombo.Enabled = False
            Me.reportExporter.FillComboBox(Me.CategoryCombo)
            ' Index 3 is the default category here, in OnCategoryChanged and for new records in
            ' LoadRecord, so FillComboBox must supply at least four items.
            Me.CategoryCombo.SelectedIndex = 3
            OnCategoryChanged(CategoryCombo, New System.EventArgs)
            Me.CategoryCombo.Enabled = True


            Me.AttachmentPanel.Text = StringResources.GetCachedString(1276513434)
            Me.AttachmentPanel.TextoSelecionarAnexo = StringResources.GetCachedString(1276513474)
            Me.AttachmentPanel.TextoExibirAnexo = StringResources.GetCachedString(1276822549)
            Me.AttachmentPanel.TextoRemoverAnexo = StringResources.GetCachedString(1276682316)
            Me.AttachmentPanel.TemAnexo = False

            ' The menu key added here is the value OnDetailMenuClick compares after Trim and
            ' LCase.
            Me.DetailGrid.AllowMenus = True
            Me.DetailGrid.AddMenu(StringResources.GetCachedString(1276513331), StringResources.GetCachedString(1276442442), "")

            ' Detail rows come only from UpdateDetailGrid's query, while ItemsGrid allows rows to
            ' be inserted and removed below.
            Me.DetailGrid.AllowInsertRemoveRows = False
            Me.ItemsGrid.AllowMenus = True
            ' These two menu keys are the cases handled in OnItemsMenuClick.
            Me.ItemsGrid.AddMenu(StringResources.GetCachedString(1277080472), StringResources.GetCachedString(1276646325), "")
            Me.ItemsGrid.AddMenu(StringResources.GetCachedString(1276122752), StringResources.GetCachedString(1276673354), "")
            ' Elsewhere the code relies on column 0 holding the item code, columns 2 and 3 lookup
            ' text, columns 4 and 5 the factors multiplied into column 6, column 7 the relation
            ' text and column 8 a client-specific value.
            Me.ItemsGrid.SetCol(StringResources.GetCachedString(1276847158), StringResources.GetCachedString(1276834912), NORRARA.Visual.TiposDados.Data, False, 0, True, Nothing, False)
            Me.ItemsGrid.SetCol(StringResources.GetCachedString(1277130340), "", NORRARA.Visual.TiposDados.AlphaNum, True, 0, False, Nothing, False)
            Me.ItemsGrid.SetCol(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276844944), NORRARA.Visual.TiposDados.AlphaNum, True, 0, False, Nothing, False)
            Me.ItemsGrid.SetCol(StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(True, True), NORRARA.Visual.TiposDados.Valor, False, 0, False, Nothing, False)
            Me.ItemsGrid.SetCol(StringResources.GetCachedString(1277130315), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), NORRARA.Visual.TiposDados.Valor, True, 0, False, Nothing, False)
            Me.ItemsGrid.SetCol(StringResources.GetCachedString(1276511578), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), NORRARA.Visual.TiposDados.Valor, True, 0, False, Nothing, False)
            Me.ItemsGrid.SetCol(StringResources.GetCachedString(1276513304), "", NORRARA.Visual.TiposDados.AlphaNum, True, 0, False, Nothing, False)
            Me.ItemsGrid.SetCol(StringResources.GetCachedString(1276832220), StrDup(20, StringResources.GetCachedString(1276676439)) & StringResources.GetCachedString(1276641638), NORRARA.Visual.TiposDados.AlphaNum, True, 0, False, Nothing, False)
            Me.ItemsGrid.AllowInsertRemoveRows = True

            ' KindCombo is filled while disabled and the handler is called explicitly, so partner
            ' controls and the Partners tab match the default first item.
            Me.KindCombo.Enabled = False
            Me.KindCombo.Items.Clear()
            Me.KindCombo.Items.Add(StringResources.GetCachedString(1276353455))
            Me.KindCombo.Items.Add(StringResources.GetCachedString(1276513391))
            Me.KindCombo.SelectedIndex = 0
            Me.KindCombo.Enabled = True
            OnKindChanged(KindCombo, New System.EventArgs)

            ' Aligns EndDatePicker, RecurringCheck's text and the Partners tab with the checkbox's
            ' current state.
            OnRecurringCheckedChanged(RecurringCheck, New System.EventArgs)
            ' MainCodeBox is numeric and tied to ContractSearchButton2. AtivaTimer(500) is called
            ' on it, and its TextChangedTimer event drives LoadRecord.
            Me.MainCodeBox.Configura(NORRARA.Visual.TiposDados.Numerico, Me.ContractSearchButton2, Nothing, 0, False)
            Me.MainCodeBox.AtivaTimer(500)

            ' ContractCodeBox is tied to ItemLinkLabel and ClientCodeBox to ClearLinkLabel.
            ' OnItemLinkClicked and OnPartnerLinkClicked handle those labels, despite their names.
            Me.ContractCodeBox.Configura(NORRARA.Visual.TiposDados.Numerico, Me.ContractSearchButton, Me.ItemLinkLabel, 0, False)
            Me.ClientCodeBox.Configura(NORRARA.Visual.TiposDados.Numerico, Me.ClientSearchButton, Me.ClearLinkLabel, 0, False)
            Me.EndDayBox.Configura(NORRARA.Visual.TiposDados.Numerico, Nothing, Nothing, 0, False)
            Me.StartDayBox.Configura(NORRARA.Visual.TiposDados.Numerico, Nothing, Nothing, 0, False)
            Me.DueDayBox.Configura(NORRARA.Visual.TiposDados.Numerico, Nothing, Nothing, 0, False)
            Me.PartnerCodeBox.Configura(NORRARA.Visual.TiposDados.Numerico, Me.PartnerSearchButton, Me.PartnerLinkLabel, 0, False)

            FormStateHelpers.RestoreSelectedTab(Me.MainTabs)

            ' Every initialized form starts on a new code with today as the From date.
            Call OnNewClick(Nothing, Nothing)

            ' Set last, so a failure earlier in set-up leaves the next call to Initialize free to
            ' run it again.
            Me.initialized = True

        End If

    End Sub

    Private Sub OnDetailMenuClick(ByVal row As Integer, ByVal col As Integer, ByVal menuKey As String) Handles DetailGrid.MenuClick
        ' SearchForm4 is opened first. The row bounds and the column-0 value are checked only
        ' after it opens, so an invalid row still opens the form but fills nothing. Unlike
        ' OnDetailDoubleClick, this handler does not call LoadRecord on it.
        If LCase(Trim(menuKey)) = StringResources.GetCachedString(1276442442) Then
            If FormStateHelpers.ShowOrActivateForm(My.Forms.SearchForm4, False, False, True, True, StringResources.GetCachedString(1276646610), DialogMode.View, System.Windows.Forms.DialogResult.None) AndAlso (row >= 0 And row < Me.DetailGrid.Rows) AndAlso Me.DetailGrid.TextMatrix(row, 0) = StringResources.GetCachedString(1276489000) Then
                My.Forms.SearchForm4.SearchKeyTextBox.Text = Me.DetailGrid.TextMatrix(row, 1)
                My.Forms.SearchForm4.ValueTextBox.Text = Me.DetailGrid.TextMatrix(row, 2)
            End If

        End If

    End Sub

    Private Sub OnItemsButtonClick(ByVal row As Integer, ByVal col As Integer, ByRef cancel As Boolean) Handles ItemsGrid.ButtonClick
        Dim itemText As NORRARA.Visual.ItemText

        ' Negative rows are ignored, and only the column-1 button does anything.
        If row < 0 Then
            Exit Sub
        End If
        Select Case col
            Case 1
                itemText = New NORRARA.Visual.ItemText("", "", "")
                ' The chosen text goes to column 0. When the dialog returns False, cancel is set
                ' True.
                If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), itemText, "", "", AddressSearchForm.FieldSlot.None, "") Then
                    Me.ItemsGrid.TextMatrix(row, 0) = itemText.Text
                Else
                    cancel = True
                End If
                itemText = Nothing
        End Select

    End Sub

    Private Sub OnItemsChange(ByVal row As Integer, ByVal col As Integer, ByVal changed As Boolean) Handles ItemsGrid.Change
        Dim relationType As Double
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim rsExtra As NORRARA.Dados.Recordset = Nothing

        ' Row -1 recomputes every total and then leaves through the next check.
        If row = -1 Then
            Me.UpdateTotals(-1)
        End If

        If row < 0 Then
            Exit Sub
        End If

        Select Case col
            Case 0

                ' A count above zero means the item was found and rs holds it; the code is quoted
                ' as in the save check.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276513352) & Me.ItemsGrid.TextMatrix(row, 0).Replace("'", "''") & StringResources.GetCachedString(1276645316), rs, "", True, "", False) > 0 Then
                    Me.ItemsGrid.TextMatrix(row, 2) = CStr(rs.Value(StringResources.GetCachedString(1276650351)))
                    Me.ItemsGrid.TextMatrix(row, 3) = CStr(rs.Value(StringResources.GetCachedString(1276843879)))
                    ' Reprices only this row; the second query then fills column 8 for the current
                    ' client, or blanks it when nothing is returned.
                    Me.RecalculateInstallments(CShort(row))

                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276513693) & Me.ItemsGrid.TextMatrix(row, 0).Replace("'", "''") & StringResources.GetCachedString(1276645067) & CStr(Val(Me.ClientCodeBox.Text)), rsExtra, "", True, "", False) > 0 Then
                        Me.ItemsGrid.TextMatrix(row, 8) = CStr(rsExtra.Value(StringResources.GetCachedString(1276645010)))

                    Else
                        Me.ItemsGrid.TextMatrix(row, 8) = ""
                    End If

                    ' Relation types 1 to 5 each get their own text in column 7. Any other value,
                    ' including 0, gets the same text as an item that is not found.
                    relationType = Val(rs.Value(StringResources.GetCachedString(1276843665)))

                    If relationType = 1 Then
                        Me.ItemsGrid.TextMatrix(row, 7) = StringResources.GetCachedString(1276955682)
                    ElseIf relationType = 2 Then
                        Me.ItemsGrid.TextMatrix(row, 7) = StringResources.GetCachedString(1276926388)
                    ElseIf relationType = 3 Then
                        Me.ItemsGrid.TextMatrix(row, 7) = StringResources.GetCachedString(1276926359)
                    ElseIf relationType = 4 Then
                        Me.ItemsGrid.TextMatrix(row, 7) = StringResources.GetCachedString(1276955696)
                    ElseIf relationType = 5 Then
                        Me.ItemsGrid.TextMatrix(row, 7) = StringResources.GetCachedString(1276513583)
                    Else
                        Me.ItemsGrid.TextMatrix(row, 7) = StringResources.GetCachedString(1276513537)
                    End If

                Else
                    ' An unknown item clears its lookup columns, price and client column, so the
                    ' total for this row falls to zero.
                    Me.ItemsGrid.TextMatrix(row, 2) = ""
                    Me.ItemsGrid.TextMatrix(row, 3) = ""
                    Me.ItemsGrid.TextMatrix(row, 5) = ""
                    Me.ItemsGrid.TextMatrix(row, 8) = ""
                    Me.ItemsGrid.TextMatrix(row, 7) = StringResources.GetCachedString(1276513537)
                End If


                rs = Nothing
                rsExtra = Nothing

                ' Recomputes column 6 for this row and the grand total after the lookups above
                ' changed column 5.
                Me.UpdateTotals(CShort(row))

            ' Editing either factor recomputes that row's product and the grand total.
            Case 4, 5
                Me.UpdateTotals(CShort(row))
        End Select

    End Sub

    Private Sub OnItemsMenuClick(ByVal row As Integer, ByVal col As Integer, ByVal menuKey As String) Handles ItemsGrid.MenuClick
        Select Case LCase(Trim(menuKey))
            Case StringResources.GetCachedString(1276646325)
                ' The product form gets the column-0 code only when a cell is selected; it opens
                ' either way.
                If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.View, System.Windows.Forms.DialogResult.None) Then
                    If row >= 0 And col >= 0 Then
                        My.Forms.ProductForm.PhoneBox.Text = Me.ItemsGrid.TextMatrix(row, 0)
                    End If
                End If

            Case StringResources.GetCachedString(1276673354)
                If FormStateHelpers.ShowOrActivateForm(My.Forms.ItemEntryForm, False, False, True, True, StringResources.GetCachedString(1276646392), DialogMode.View, System.Windows.Forms.DialogResult.None) Then
                    ' The item entry form always gets the client code, and also the column-0 code
                    ' when a cell is selected.
                    My.Forms.ItemEntryForm.ItemCodeBox.Text = Me.ClientCodeBox.Text
                    If row >= 0 And col >= 0 Then
                        My.Forms.ItemEntryForm.CodeBox.Text = Me.ItemsGrid.TextMatrix(row, 0)
                    End If
                End If
        End Select

    End Sub

    Public Sub OnClearLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles PartnerLinkLabel.LinkClicked
        ' Handles PartnerLinkLabel: it opens RecordEditForm with the partner code passed through
        ' Val.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm, False, False, True, True, StringResources.GetCachedString(1276646435), DialogMode.View, System.Windows.Forms.DialogResult.None) Then
            My.Forms.RecordEditForm.codeTextBox.Text = CStr(Val(Me.PartnerCodeBox.Text))
        End If
    End Sub

    Public Sub OnItemLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ItemLinkLabel.LinkClicked
        ' Handles ItemLinkLabel, which Initialize ties to ContractCodeBox, and opens ContractForm2
        ' with the contract code.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.ContractForm2, False, False, True, True, StringResources.GetCachedString(1276643712), DialogMode.View, System.Windows.Forms.DialogResult.None) Then
            My.Forms.ContractForm2.CodeTextBox.Text = CStr(Val(Me.ContractCodeBox.Text))
        End If
    End Sub

    Public Sub OnPartnerLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ClearLinkLabel.LinkClicked
        ' Handles ClearLinkLabel, which Initialize ties to ClientCodeBox, and opens
        ' RecordEditorForm5 with the client code.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.View, System.Windows.Forms.DialogResult.None) Then
            My.Forms.RecordEditorForm5.CodeBox.Text = CStr(Val(Me.ClientCodeBox.Text))
        End If
    End Sub

    Private Sub OnDetailDoubleClick(ByVal row As Integer, ByVal col As Integer) Handles DetailGrid.DblClick
        ' Row bounds and the column-0 value are checked before SearchForm4 is opened. After its
        ' two boxes are filled, its LoadRecord is called.
        If Not (row < 0 Or row >= Me.DetailGrid.Rows) AndAlso Me.DetailGrid.TextMatrix(row, 0) = StringResources.GetCachedString(1276489000) Then
            If FormStateHelpers.ShowOrActivateForm(My.Forms.SearchForm4, False, False, True, True, StringResources.GetCachedString(1276646610), DialogMode.View, System.Windows.Forms.DialogResult.None) Then
                My.Forms.SearchForm4.SearchKeyTextBox.Text = Me.DetailGrid.TextMatrix(row, 1)
                My.Forms.SearchForm4.ValueTextBox.Text = Me.DetailGrid.TextMatrix(row, 2)
                My.Forms.SearchForm4.LoadRecord()
            End If
        End If

    End Sub

    Private Sub LoadRecord() Handles MainCodeBox.TextChangedTimer
        Dim rs As NORRARA.Dados.Recordset = Nothing

        ' Nothing is loaded while LockButton is checked, which OnSaveClick relies on while it
        ' swaps codes.
        If Not (Me.LockButton.Checked) Then
            ' isLoading stops UpdateTotals, and the disabled StatusFlag stays off while every
            ' control is filled; both are restored at the end.
            Me.isLoading = True
            Me.Enabled = False
            Me.StatusFlag.Disabled = True

            Dim index As Integer
            Dim db As NORRARA.Dados.BaseDadosX

            ' A count above zero means the code exists and rs holds its row; otherwise the else
            ' branch puts in new-record defaults.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276513559) & CStr(Val(MainCodeBox.Text)), rs, "", True, "", False) > 0 Then
                Me.ReferenceBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276513455)))
                Me.DescriptionBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276650351)))
                Me.ClientCodeBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276685264)))
                Me.ContractCodeBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276514085)))
                Me.FromDatePicker.Value = rs.ValueDate(StringResources.GetCachedString(1276514053))
                Me.ToDatePicker.Value = rs.ValueDate(StringResources.GetCachedString(1276514079))
                ' Any nonzero stored value checks the box. Changing it runs
                ' OnRecurringCheckedChanged, which resets EndDatePicker to today or the empty
                ' date, so the stored end date has to be written after it.
                Me.RecurringCheck.Checked = Not (Val(rs.Value(StringResources.GetCachedString(1276824784))) = 0)
                Me.EndDatePicker.Value = rs.ValueDate(StringResources.GetCachedString(1276513410))
                Me.HistoryBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276644303)))

                ' LocalizaItemCombo finds the item for the stored kind number. The handler is
                ' called explicitly because setting an unchanged index does not raise
                ' SelectedIndexChanged.
                Me.KindCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.KindCombo, CStr(Val(rs.Value(StringResources.GetCachedString(1276514163)))), True, True, -1)
                OnKindChanged(KindCombo, New System.EventArgs)
                Me.StartDatePicker.Value = rs.ValueDate(StringResources.GetCachedString(1276460251))
                Me.StartDayBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276514113)))
                Me.DueDayBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276514135)))
                Me.EndDayBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276460049)))
                Me.ObservationBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276514104)))
                Me.PartnerCodeBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276727786)))

                ' Disabling the combo stops OnCategoryChanged from repricing while a category is
                ' picked; repricing happens once after the grid has loaded.
                Me.CategoryCombo.Enabled = False
                Me.CategoryCombo.Enabled = False
                If Val(rs.Value(StringResources.GetCachedString(1276684334))) <> 0 Then
                    ' With a stored relation code of 7, the first item whose data has Val 7 is
                    ' selected. If no item matches, the selection stays as it was.
                    For index = 0 To Me.CategoryCombo.Items.Count - 1
                        If Val(NORRARA.Visual.Forms.ItemData(Me.CategoryCombo, index)) = Val(rs.Value(StringResources.GetCachedString(1276684334))) Then
                            Me.CategoryCombo.SelectedIndex = index
                            Exit For
                        End If
                    Next
                Else
                    ' Without a relation code, the category is matched by its stored number text.
                    Me.CategoryCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.CategoryCombo, CStr(Val(rs.Value(StringResources.GetCachedString(1277120663)))), True, True, -1)
                End If
                Me.CategoryCombo.Enabled = True

                ' Disabled while being set so that OnFixedCheckedChanged does not reprice; enabled
                ' again according to IsSettingThreeEnabled.
                Me.FixedCheck.Enabled = False
                Me.FixedCheck.Checked = Not (Val(rs.Value(StringResources.GetCachedString(1277120643))) = 0)
                Me.FixedCheck.Enabled = AccountingRules.IsSettingThreeEnabled()

                Me.StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Info)

            Else
                Me.ReferenceBox.Text = ""
                Me.DescriptionBox.Text = ""
                Me.ClientCodeBox.Text = ""
                Me.ContractCodeBox.Text = ""
                Me.FromDatePicker.Value = Today
                ' A new code defaults to a period from today to one year later, the empty end date
                ' and the first kind.
                Me.ToDatePicker.Value = DateAdd(DateInterval.Year, 1, Today)
                Me.RecurringCheck.Checked = False
                Me.EndDatePicker.Value = #1/1/1753#
                Me.HistoryBox.Text = ""
                Me.KindCombo.SelectedIndex = 0
                OnKindChanged(KindCombo, New System.EventArgs)

                Me.StartDatePicker.Value = Today
                Me.StartDayBox.Text = ""
                Me.DueDayBox.Text = ""
                ' EndDayBox defaults to a cached string here, while the day boxes are left empty.
                Me.EndDayBox.Text = StringResources.GetCachedString(1276651315)
                Me.PartnerCodeBox.Text = ""
                Me.ObservationBox.Text = ""
                Me.CategoryCombo.Enabled = False
                ' Default category index 3 and a checked FixedCheck, both set while disabled so
                ' nothing is repriced yet.
                Me.CategoryCombo.SelectedIndex = 3
                Me.CategoryCombo.Enabled = True

                Me.FixedCheck.Enabled = False
                Me.FixedCheck.Checked = True
                Me.FixedCheck.Enabled = AccountingRules.IsSettingThreeEnabled()
            End If

            db = AppSession.GetDatabase()
            ' The database object is fetched, passed to AddSql and then handed back through
            ' SetDatabase; UpdateDetailGrid repeats the same sequence.
            Me.ItemsGrid.AddSql(db, StringResources.GetCachedString(1276513603) & CStr(Val(Me.MainCodeBox.Text)) & StringResources.GetCachedString(1276513086), False, True, False)
            AppSession.SetDatabase(db)
            Call UpdateDetailGrid()

            ' Fills column 8 of every row for the loaded client.
            FormStateHelpers.FillGridColumnFromField(Me.ItemsGrid, CInt(Val(Me.ClientCodeBox.Text)), 8, 0)

            ' RecalculateInstallments sets and clears isLoading itself and ends with
            ' UpdateTotals(-1), so isLoading is already False when it returns.
            Me.RecalculateInstallments(-1)

            Me.isLoading = False
            Me.Enabled = True
            ' Totals are computed again now that isLoading is False and the form is enabled.
            Me.UpdateTotals(-1)

            Me.UpdateAttachments()

            rs = Nothing
            ' StatusFlag is enabled again only after every control has been filled.
            Me.StatusFlag.Disabled = False

        End If

    End Sub

    Private Sub OnPartnerCodeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PartnerCodeBox.TextChanged
        ' Runs on every text change; Val turns an empty box into 0, and the name comes from
        ' TBLerCampoTabela.
        PartnerNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276727786), StringResources.GetCachedString(1276644309) & CStr(Val(PartnerCodeBox.Text)), False)

    End Sub

    Private Sub OnContractCodeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContractCodeBox.TextChanged
        ContractNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276755593), StringResources.GetCachedString(1276644309) & CStr(Val(ContractCodeBox.Text)), False)

        ' Fills DescriptionBox only when it is blank or whitespace and a contract name was found,
        ' so text already there is kept.
        If Trim(DescriptionBox.Text) = "" And ContractNameBox.Text <> "" Then
            DescriptionBox.Text = ContractNameBox.Text
        End If

    End Sub

    Private Sub OnClientCodeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClientCodeBox.TextChanged
        ' Reads a different field name from the one the partner and contract lookups read.
        ClientNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(ClientCodeBox.Text)), False)

    End Sub

    Public Sub UpdateTotals(ByVal startRow As Short)
        Dim lastRow As Short, firstRow As Short
        Dim total As Double

        ' Does nothing while isLoading is set; callers that set it call this with -1 afterwards.
        If Not (Me.isLoading) Then

            ' startRow -1 covers every row, and a valid row covers only itself. A row past the end
            ' gives first greater than last: with Rows 3 and startRow 5 the range is 5 to 2, so no
            ' row runs.
            If startRow < 0 Then
                firstRow = 0
            Else
                firstRow = startRow
            End If

            If startRow < 0 OrElse startRow > Me.ItemsGrid.Rows - 1 Then
                lastRow = CShort(Me.ItemsGrid.Rows - 1)
            Else
                lastRow = startRow
            End If


            Dim row As Short
            For row = firstRow To lastRow
                ' Column 6 is column 5 times column 4, each parsed by ValEx: 2 times 12.5 gives
                ' 25, formatted by FormatTwoDecimals.
                Me.ItemsGrid.TextMatrix(row, 6) = ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(Me.ItemsGrid.TextMatrix(row, 5), NORRARA.Numeros.TiposNumerosValEx.Padrao) * NORRARA.Numeros.ValEx(Me.ItemsGrid.TextMatrix(row, 4), NORRARA.Numeros.TiposNumerosValEx.Padrao)), "")

            Next row

            total = 0

            ' The grand total always adds column 6 of every row, whatever range was recomputed: 25
            ' and 10 put 35 into TotalBox.
            For row = 0 To CShort(Me.ItemsGrid.Rows - 1)
                total = total + NORRARA.Numeros.ValEx(Me.ItemsGrid.TextMatrix(row, 6), NORRARA.Numeros.TiposNumerosValEx.Padrao)
            Next row

            Me.TotalBox.Text = ReportHelper.FormatTwoDecimals(CStr(total), "")
        End If

    End Sub

    Private Sub UpdateDetailGrid()
        Dim sql As String
        Dim db As NORRARA.Dados.BaseDadosX

        ' The query is built from three cached strings around a literal 0 and the main code.
        sql = StringResources.GetCachedString(1276513125) & CStr(0) & StringResources.GetCachedString(1276512752) & CStr(Val(Me.MainCodeBox.Text))
        sql = sql & StringResources.GetCachedString(1276512724)

        db = AppSession.GetDatabase()
        Me.DetailGrid.AddSql(db, sql, True, True, False)
        AppSession.SetDatabase(db)

    End Sub

    Private Sub GenerateInstallments()
        Dim plan As InstallmentPlan
        Dim index As Integer
        Dim currentDate As Date
        Dim contractCode, monthStep, partnerCode As Integer
        Dim endDate, dueDate As Date
        Dim dueDay As Short
        Dim total As Double

        ' TotalBox is read as it stands, so the grid's totals must be current before this runs.
        total = NORRARA.Numeros.ValEx(Me.TotalBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)
        contractCode = CInt(Val(Me.MainCodeBox.Text))

        monthStep = CInt(Val(EndDayBox.Text))

        ' Recurring records and kinds of 0 or less produce no installments, and neither does a
        ' month step of 0 or less.
        If RecurringCheck.Checked = False Then
            If Val(KindCombo.Text) <= 0 Then
                Exit Sub
            End If

            If monthStep > 0 Then
                currentDate = StartDatePicker.Value
                endDate = ToDatePicker.Value
                dueDay = CShort(Val(StartDayBox.Text))

                ' The partner code passed to the plan is a field read from the partner record, not
                ' the number typed in PartnerCodeBox.
                partnerCode = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276727786), StringResources.GetCachedString(1276644309) & CStr(Val(PartnerCodeBox.Text)), False)))
                plan = New InstallmentPlan()

                ' With the start in month 1, the To date in month 6 of the same year and a step of
                ' 2, the loop runs for months 1, 3 and 5.
                Do While currentDate <= endDate
                    ' Each due date joins StartDayBox's day with the current month and year using
                    ' a cached separator and is parsed by CDate.
                    dueDate = CDate(CStr(dueDay) & StringResources.GetCachedString(1276685616) & CStr(Month(currentDate)) & StringResources.GetCachedString(1276685616) & CStr(Year(currentDate)))

                    ' Start date, total and code are set between SetSuspended(True) and
                    ' SetSuspended(False), and Recalculate(True) then builds the installments read
                    ' below.
                    plan.SetSuspended(True)
                    plan.Reset()
                    plan.SetStartDate(dueDate)
                    plan.SetTotal(total)
                    plan.SetCode(partnerCode)
                    plan.SetSuspended(False)
                    plan.Recalculate(True)

                    ' Only kind 1 writes rows. Other kinds still run through the loop but store
                    ' nothing.
                    If Val(KindCombo.Text) = 1 Then
                        For index = 0 To plan.CountItems() - 1
                            ' The filter joins the contract code with the due date converted by
                            ' CDataDB, giving one row per contract and due date.
                            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276755652),
                                                       New String() {StringResources.GetCachedString(1276516014), StringResources.GetCachedString(1277125574), StringResources.GetCachedString(1276651479)},
                                                       New Object() {plan.GetInstallment(index).GetDueDate(), contractCode, plan.GetInstallment(index).GetAmount()},
                                                       StringResources.GetCachedString(1277125378) & CStr(contractCode) & StringResources.GetCachedString(1276516025) & AppSession.GetDatabase().CDataDB(CStr(plan.GetInstallment(index).GetDueDate()), True),
                                                       False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, "", "")

                        Next index


                    End If

                    ' The step is added to the running start date rather than the due date, so
                    ' each month's due day always comes from StartDayBox.
                    currentDate = DateAdd(DateInterval.Month, monthStep, currentDate)

                Loop

                plan = Nothing
            End If
        End If

    End Sub

    Private Sub UpdateAttachments()

        ' While locked, the panel stays hidden without any database query.
        If Me.LockButton.Checked Then
            Me.AttachmentPanel.Visible = False
            Exit Sub
        End If

        ' The panel is shown only once the header exists, and TemAnexo reports whether category
        ' Contratos, sequence 0 holds a file for this code.
        Me.AttachmentPanel.Visible = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276662113), StringResources.GetCachedString(1276823411) & CStr(Val(Me.MainCodeBox.Text)), True, StringResources.GetCachedString(1276647699))
        Me.AttachmentPanel.TemAnexo = AppSession.Session.FieldValues.GetAttachmentStore().RecordExists(AttachmentStore.AttachmentCategory.Contratos, CStr(Val(Me.MainCodeBox.Text)), 0)

    End Sub

    Private Sub ShowAttachment() Handles AttachmentPanel.ExibirAnexo
        ' Extracts the stored file to a temporary location and passes that path to ExecutarCMD.
        NORRARA.Geral.ExecutarCMD(AppSession.Session.FieldValues.GetAttachmentStore().ExtractFileToTemp(AttachmentStore.AttachmentCategory.Contratos, CStr(Val(Me.MainCodeBox.Text)), 0, True, ""), "", False, True)

    End Sub

    Private Sub RemoveAttachment() Handles AttachmentPanel.RemoverAnexo
        ' Removal needs the same Edit access as saving; the panel is then refreshed.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643738), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, "", False) Then
            AppSession.Session.FieldValues.GetAttachmentStore().DeleteRecord(AttachmentStore.AttachmentCategory.Contratos, CStr(Val(Me.MainCodeBox.Text)), 0, "")

            Me.UpdateAttachments()

        End If

    End Sub

    Private Sub SelectAttachment() Handles AttachmentPanel.SelecionarAnexo
        Dim record As AttachmentStore.AttachmentRecord
        record = Nothing
        Dim fileName As String = ""
        If NORRARA.Arquivos.DialogoAbrirArquivo(fileName, StringResources.GetCachedString(1276515986), "", StringResources.GetCachedString(1276516053)) Then
            ' A blank name or a missing file returns without saving.
            If (Trim(fileName) <> "") Then
                If NORRARA.Arquivos.ArquivoExiste(fileName, False) Then
                    ' The record carries the path, the code, the file's bytes, today's date,
                    ' extension, name, category Contratos and sequence 0.
                    record.FilePath = fileName
                    record.Code = CStr(Val(Me.MainCodeBox.Text))
                    record.Content = NORRARA.Arquivos.LerArquivoBinario(fileName, True, "", False)
                    record.Date = Today

                    record.Extension = NORRARA.Arquivos.RetornaExtensaoArquivo(fileName, "")
                    record.FileName = NORRARA.Arquivos.RetornaNomeArquivo(fileName, False)
                    record.Category = AttachmentStore.AttachmentCategory.Contratos
                    record.Sequencial = 0


                    ' Uses the same category, code and sequence 0 as the show, remove and exists
                    ' calls, so saving again stores under the same key.
                    AppSession.Session.FieldValues.GetAttachmentStore().SaveRecord(AttachmentStore.AttachmentCategory.Contratos, CStr(Val(Me.MainCodeBox.Text)), 0, record, "")

                    Me.UpdateAttachments()

                End If

            End If

        End If

    End Sub

    Private Sub OnCategoryChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CategoryCombo.SelectedIndexChanged
        ' When the text equals the cached string, index 3 is selected instead, which raises this
        ' event again with the new item.
        If Me.CategoryCombo.Text = StringResources.GetCachedString(1277127105) Then
            Me.CategoryCombo.SelectedIndex = 3
        End If

        ' Repricing happens only while the combo is enabled; Initialize and LoadRecord disable it
        ' during bulk changes.
        If Me.CategoryCombo.Enabled Then
            Me.RecalculateInstallments(-1)
        End If

    End Sub

    Private Sub OnFixedCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FixedCheck.CheckedChanged
        ' Same rule as the category combo: LoadRecord disables FixedCheck while setting it, so no
        ' repricing happens then.
        If Me.FixedCheck.Enabled Then
            Me.RecalculateInstallments(-1)
        End If

    End Sub

    Public Sub RecalculateInstallments(ByVal startRow As Short)
        Dim row As Short
        Dim price As Double
        Dim relationCode As Integer = 0

        ' A nonzero data value on the selected category is the relation code that sends prices to
        ' the relation lookup below.
        If Val(NORRARA.Visual.Forms.ItemData(Me.CategoryCombo, -1)) <> 0 Then
            relationCode = CInt(Val(NORRARA.Visual.Forms.ItemData(Me.CategoryCombo, -1)))
        End If

        Dim storedPrice As Double
        Dim useFixed As Boolean
        Dim hasRelation As Boolean = relationCode <> 0
        Dim clientCode As Integer = CInt(Val(ClientCodeBox.Text))
        ' Rows without a relation read their price from the field GetLabelForCode returns for the
        ' category number.
        Dim tableName As String = ReportExporter2.GetLabelForCode(CInt(Val(Me.CategoryCombo.Text)))
        useFixed = Me.FixedCheck.Checked

        ' Set so that cell writes below do not recompute totals; cleared before the one
        ' UpdateTotals(-1) at the end.
        Me.isLoading = True

        Dim firstRow As Integer
        If startRow <> -1 Then
            firstRow = startRow
        Else
            firstRow = 0
        End If

        ' startRow -1 reprices every row, and any other value reprices that row only.
        For row = CShort(firstRow) To CShort(If(startRow = -1, Me.ItemsGrid.Rows - 1, startRow))
            price = 0

            ' With FixedCheck on, the price stored for this item and client comes first. A stored
            ' 12 gives 12, while 0 falls through to the lookups. A stored -3 is assigned but is
            ' not above zero, so it also falls through.
            If useFixed Then
                storedPrice = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277140681), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1276645115) & Me.ItemsGrid.TextMatrix(row, 0).Replace("'", "''") & StringResources.GetCachedString(1276645067) & CStr(clientCode), False), NORRARA.Numeros.TiposNumerosValEx.Padrao)

                If storedPrice <> 0 Then
                    price = storedPrice
                End If
            End If

            ' Fallback order: the relation price when a relation code is set, otherwise the
            ' category price.
            If price <= 0 Then
                If hasRelation Then
                    price = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277095145), StringResources.GetCachedString(1276684451), StringResources.GetCachedString(1276645115) & Me.ItemsGrid.TextMatrix(row, 0).Replace("'", "''") & StringResources.GetCachedString(1276870915) & CStr(relationCode), False), NORRARA.Numeros.TiposNumerosValEx.Padrao)
                Else
                    price = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(tableName, StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Me.ItemsGrid.TextMatrix(row, 0).Replace("'", "''") & StringResources.GetCachedString(1276645316), False), NORRARA.Numeros.TiposNumerosValEx.Padrao)
                End If
            End If

            ' Writes the price as plain CStr text; column 6 and TotalBox are worked out from it by
            ' UpdateTotals.
            Me.ItemsGrid.TextMatrix(row, 5) = CStr(price)
        Next row

        Me.isLoading = False
        Me.UpdateTotals(-1)

    End Sub

    Public Sub OnCategoryLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ChangeLinkLabel.LinkClicked
        ' RecordEntryForm opens regardless, and gets the category number only when it is nonzero.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEntryForm, False, False, True, True, StringResources.GetCachedString(1276647365), DialogMode.View, System.Windows.Forms.DialogResult.None) AndAlso Val(Me.CategoryCombo.Text) <> 0 Then
            My.Forms.RecordEntryForm.CodeBox.Text = CStr(Val(Me.CategoryCombo.Text))
        End If

    End Sub


End Class
