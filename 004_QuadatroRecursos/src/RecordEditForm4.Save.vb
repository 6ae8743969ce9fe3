' Validates an edit form and saves its header record and item rows to the database. SaveRecord is
' one long pipeline: an access check first, then header fields, then each grid row, then
' payment-mode, price and authorization gates. Every failed check shows a message or moves focus,
' then returns before anything is written. Only after all checks pass does it write the header,
' optionally write an audit note, delete and rewrite the item rows, and reload the form. The local
' flags hasDivergence, paymentMode, requiresApproval, hasRestrictedItem, alertSent and auditNote
' carry results from the validation stages to the save stage.
Partial Public NotInheritable Class RecordEditForm4
    Inherits Form

    Public Sub SaveRecord()
        ' The access check runs before any field is read, so a user without edit rights returns
        ' here and nothing on the form changes.
        If Not AccessControl.CheckAccess(StringResources.GetCachedString(1276647384), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then Exit Sub

        ' CanSelect stays False on every early exit below. It is set back to True only after the
        ' item rows have been written, near the end.
        CanSelect = False

        ' CodeTextBox is the only required field passed here. The parallel arrays pair each label
        ' with its control by position.
        If Not FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276823421)}, New NORRARA.Visual.TextBox() {CodeTextBox}, True) Then Exit Sub

        ' Val reads leading digits and gives 0 for non-numeric text: "abc" gives 0 and is
        ' rejected, while "12x" gives 12 and passes. Zero and negative codes are rejected.
        If Val(CodeTextBox.Text) <= 0 Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276823372), MsgBoxStyle.Exclamation, String.Empty)
            NORRARA.Visual.Forms.Foco(CodeTextBox, True, True)
            Exit Sub
        End If

        ' At least one grid row is required. The first tab is selected so the grid is visible when
        ' it takes focus.
        If ItemsGrid.Rows <= 0 Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276124534), MsgBoxStyle.Exclamation, String.Empty)
            MainTabControl.SelectedIndex = 0
            NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
            Exit Sub
        End If

        ' The duplicate-document check is skipped when the document text is blank or equals a
        ' fixed cached value. The lookup filter combines the document, entity code and record
        ' code. Single quotes are doubled so a value like O'Brien stays inside its string literal.
        ' The user can still cancel through the question dialog.
        If Trim(DocumentTextBox.Text) <> String.Empty And Trim(DocumentTextBox.Text) <> StringResources.GetCachedString(1276648305) Then
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276124616), StringResources.GetCachedString(1276119913) & Replace(DocumentTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645067) & Val(EntityCodeTextBox.Text) & StringResources.GetCachedString(1276119873) & Val(CodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                If Not NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276123832), MsgBoxStyle.OkOnly, String.Empty) Then Exit Sub
            End If
        End If

        ' A negative result from DateTime.Compare means the delivery date is earlier than the
        ' issue date. Equal dates pass.
        If DateTime.Compare(DeliveryDatePicker.Value, IssueDatePicker.Value) < 0 Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276119248), MsgBoxStyle.Exclamation, String.Empty)
            NORRARA.Visual.Forms.Foco(DeliveryDatePicker, True, True)
            Exit Sub
        End If

        ' AndAlso limits the validity-date comparison to when the validity box is checked. An
        ' unchecked box skips it entirely.
        If ValidityCheckBox.Checked AndAlso DateTime.Compare(ValidityDatePicker.Value, IssueDatePicker.Value) < 0 Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276123696), MsgBoxStyle.Exclamation, String.Empty)
            NORRARA.Visual.Forms.Foco(ValidityDatePicker, True, True)
            Exit Sub
        End If

        ' An entity is satisfied by either a nonzero code or a non-blank name. Only when both are
        ' missing is the save blocked.
        If Val(EntityCodeTextBox.Text) = 0 AndAlso Trim(EntityNameTextBox.Text) = String.Empty Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276123717), MsgBoxStyle.Exclamation, String.Empty)
            NORRARA.Visual.Forms.Foco(EntityCodeTextBox, True, True)
            Exit Sub
        End If

        ' A nonzero entity code must exist in its table. A code of 0 with a typed name skips this
        ' lookup.
        If Val(EntityCodeTextBox.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(EntityCodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276825518), MsgBoxStyle.Exclamation, String.Empty)
            NORRARA.Visual.Forms.Foco(EntityCodeTextBox, True, True)
            Exit Sub
        End If

        ' On failure only the focus moves here; this method raises no message of its own for this
        ' check.
        If Not AccountingRules.ValidateRecordStatus(CInt(Val(SellerCodeTextBox.Text)), False, True, TriState.UseDefault, StringResources.GetCachedString(1276825204)) Then
            NORRARA.Visual.Forms.Foco(SellerCodeTextBox, True, True)
            Exit Sub
        End If

        ' typeKey stays 0 when the combo's item data reads as 0 or non-numeric. It is both
        ' validated and stored as a header field.
        Dim typeKey As Integer = 0
        If Val(NORRARA.Visual.Forms.ItemData(TypeComboBox, -1)) <> 0 Then
            typeKey = CInt(Val(NORRARA.Visual.Forms.ItemData(TypeComboBox, -1)))
        End If

        ' A nonzero type key must exist. The message embeds the key between two cached text
        ' pieces.
        If typeKey <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276684334), StringResources.GetCachedString(1276823411) & typeKey, True, StringResources.GetCachedString(1276682617)) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277114157) & typeKey & StringResources.GetCachedString(1277114126), MsgBoxStyle.Exclamation, String.Empty)
            NORRARA.Visual.Forms.Foco(TypeComboBox, True, True)
            Exit Sub
        End If

        If Not AccountingRules.ValidateRecordStatusByTable(CInt(Val(OwnerCodeTextBox.Text)), False, True, TriState.UseDefault, StringResources.GetCachedString(1276908546)) Then
            NORRARA.Visual.Forms.Foco(OwnerCodeTextBox, True, True)
            Exit Sub
        End If

        ' ownerId and entityId come from the stored header when a record with this code already
        ' exists, otherwise from the text boxes. For example, if the stored row holds owner 5 and
        ' entity 12, these become 5 and 12 whatever is typed. The first two values returned by
        ' TBLerCampoTabelaEx are taken in that order.
        Dim ownerId As Integer = 0
        Dim entityId As Integer = 0
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276124616), StringResources.GetCachedString(1276823411) & Val(CodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
            Dim storedValues As String() = AppSession.GetDatabase().TBLerCampoTabelaEx(StringResources.GetCachedString(1276124050), StringResources.GetCachedString(1276124616), StringResources.GetCachedString(1276823411) & Val(CodeTextBox.Text), False)
            ownerId = CInt(Val(storedValues(0)))
            entityId = CInt(Val(storedValues(1)))
        Else
            ownerId = CInt(Val(OwnerCodeTextBox.Text))
            entityId = CInt(Val(EntityCodeTextBox.Text))
        End If

        ' Rights are checked only when there is an entity. If HasWarnings is false the save always
        ' stops. When IsLocked is false, two further checks apply: the stored owner must equal the
        ' typed owner, and the owner field on the entity must equal the typed owner. For example,
        ' stored owner 5 with 7 typed stops the save. When IsLocked is true both comparisons are
        ' skipped.
        If entityId <> 0 Then
            Dim rights As ValidationFlags = AccessControl.GetRecordRights(ownerId)
            If Not rights.HasWarnings Then
                MainTabControl.SelectedIndex = 2
                AccessControl.ShowInfo(StringResources.GetCachedString(1276124132))
                NORRARA.Visual.Forms.Foco(OwnerCodeTextBox, True, True)
                Exit Sub
            End If
            If Not rights.IsLocked Then
                If ownerId <> Val(OwnerCodeTextBox.Text) Then
                    MainTabControl.SelectedIndex = 2
                    AccessControl.ShowInfo(StringResources.GetCachedString(1276123959))
                    NORRARA.Visual.Forms.Foco(OwnerCodeTextBox, True, True)
                    Exit Sub
                End If
                ' This reads the owner field of the entity named by the typed entity code, not the
                ' stored entityId. Both sides go through Val before comparing.
                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(EntityCodeTextBox.Text), False)) <> Val(OwnerCodeTextBox.Text) Then
                    MainTabControl.SelectedIndex = 2
                    AccessControl.ShowInfo(StringResources.GetCachedString(1276124021))
                    NORRARA.Visual.Forms.Foco(OwnerCodeTextBox, True, True)
                    Exit Sub
                End If
            End If
        End If

        ' A nonzero agent code must exist, and then passes a permission check.
        If Val(AgentCodeTextBox.Text) <> 0 Then
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & Val(AgentCodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277112829), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(AgentCodeTextBox, True, True)
                Exit Sub
            End If
            ' Each Boolean is True only when the numeric type text equals 3, 4, 5, 6, 7 or 8
            ' respectively. For example, type "5" sets only the third flag. Any other value passes
            ' all six as False.
            If Not AccountingRules.CheckUserPermissions(CInt(Val(AgentCodeTextBox.Text)), Val(TypeComboBox.Text) = 3, Val(TypeComboBox.Text) = 4, Val(TypeComboBox.Text) = 5, Val(TypeComboBox.Text) = 6, Val(TypeComboBox.Text) = 7, Val(TypeComboBox.Text) = 8, True) Then
                NORRARA.Visual.Forms.Foco(TypeComboBox, True, True)
                Exit Sub
            End If
        End If

        ' DescriptionTextBox is read as a number through Val and validated with a fixed modality
        ' and output kind.
        If Not AccountingRules.ValidateRecordWithKind(CInt(Val(DescriptionTextBox.Text)), False, True, TriState.UseDefault, StringResources.GetCachedString(1277115851), FiscalTextWriter.ModalityKind.None, OutputKind.Record) Then
            NORRARA.Visual.Forms.Foco(DescriptionTextBox, True, True)
            Exit Sub
        End If

        ' These four flags are filled in by the row loop and by the payment-control block, then
        ' read after the loop.
        Dim hasDivergence As Boolean = False
        Dim paymentMode As InstallmentData.PaymentMode = InstallmentData.PaymentMode.None
        Dim requiresApproval As Boolean = False
        Dim hasRestrictedItem As Boolean = False

        ' With payment control on, the entity's payment mode decides which configured type is
        ' enforced. Installments must match the limit type and Cash must match the count type. A
        ' configured value of 0 or less disables its check. For example, limit 4 with installments
        ' and type "2" stops the save.
        If AppSession.Session.FeatureFlags.IsPaymentControlEnabled() Then
            paymentMode = InstallmentData.GetPaymentModeFor(CInt(Val(EntityCodeTextBox.Text)))
            Dim limitType As Integer = InstallmentData.GetConfiguredLimit()
            If limitType > 0 AndAlso paymentMode = InstallmentData.PaymentMode.Installments AndAlso CInt(Val(TypeComboBox.Text)) <> limitType Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276123290) & limitType & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(TypeComboBox, True, True)
                Exit Sub
            End If
            Dim countType As Integer = InstallmentData.GetConfiguredCount()
            If countType > 0 AndAlso paymentMode = InstallmentData.PaymentMode.Cash AndAlso CInt(Val(TypeComboBox.Text)) <> countType Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276123193) & countType & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                NORRARA.Visual.Forms.Foco(TypeComboBox, True, True)
                Exit Sub
            End If
        End If

        ' Rows are checked in order, and the first row that fails any blocking check ends the
        ' save. Messages number rows from 1 (rowIndex + 1).
        For rowIndex As Integer = 0 To ItemsGrid.Rows - 1
            ' ValidateRow runs twice per row with the second argument False and then True, but
            ' only until the first divergence is found. A divergence does not stop the save; it
            ' only triggers the authorization step later.
            If Not hasDivergence Then
                If Not ValidateRow(rowIndex, False, False, True) OrElse Not ValidateRow(rowIndex, True, False, True) Then
                    hasDivergence = True
                End If
            End If

            ' Column 0 is compared with two fixed cached values. Rows matching neither take the
            ' item lookups below. Matching rows instead need text in column 2 and an existing
            ' column-4 entry. The two comparisons use And, so both are always evaluated.
            If ItemsGrid.TextMatrix(rowIndex, 0) <> StringResources.GetCachedString(1277117186) And ItemsGrid.TextMatrix(rowIndex, 0) <> StringResources.GetCachedString(1277117206) Then
                ' The item code in column 0 must exist. Its quotes are doubled before it is placed
                ' in the filter.
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(ItemsGrid.TextMatrix(rowIndex, 0), "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277117290) & (rowIndex + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                    ItemsGrid.Row = rowIndex
                    ItemsGrid.Col = 0
                    NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                    Exit Sub
                End If
                ' A field value of exactly 1 on the item record blocks the row. Any other value,
                ' including empty, passes.
                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(ItemsGrid.TextMatrix(rowIndex, 0), "'", "''") & StringResources.GetCachedString(1276645316), False)) = 1 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277116578) & (rowIndex + 1) & StringResources.GetCachedString(1276119474), MsgBoxStyle.Exclamation, String.Empty)
                    ItemsGrid.Row = rowIndex
                    ItemsGrid.Col = 0
                    NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                    Exit Sub
                End If
                ' The same field is read again from a table keyed by both the entity code and the
                ' item code, so an item can be blocked for one entity only.
                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1277005198) & Val(EntityCodeTextBox.Text) & StringResources.GetCachedString(1276857679) & Replace(ItemsGrid.TextMatrix(rowIndex, 0), "'", "''") & StringResources.GetCachedString(1276645316), False)) = 1 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277116578) & (rowIndex + 1) & StringResources.GetCachedString(1277116656), MsgBoxStyle.Exclamation, String.Empty)
                    ItemsGrid.Row = rowIndex
                    ItemsGrid.Col = 0
                    NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                    Exit Sub
                End If
            Else
                ' Column 2 must be non-blank for rows whose column 0 matched one of the fixed
                ' values.
                If Trim(ItemsGrid.TextMatrix(rowIndex, 2)) = String.Empty Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276123559) & (rowIndex + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                    ItemsGrid.Row = rowIndex
                    ItemsGrid.Col = 2
                    NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                    ' The tab is switched only when the items page is currently in the tab
                    ' control. This avoids selecting an index whose page has been removed.
                    If MainTabControl.TabPages.Contains(ItemsTabPage) Then
                        MainTabControl.SelectedIndex = 0
                    End If
                    Exit Sub
                End If
                ' For these rows, column 4 must exist in its own lookup table.
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685091), StringResources.GetCachedString(1276648071) & Replace(ItemsGrid.TextMatrix(rowIndex, 4), "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276123623) & (rowIndex + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                    ItemsGrid.Row = rowIndex
                    ItemsGrid.Col = 4
                    NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                    If MainTabControl.TabPages.Contains(ItemsTabPage) Then
                        MainTabControl.SelectedIndex = 0
                    End If
                    Exit Sub
                End If
            End If

            ' ValEx falls back to 0 for unreadable text, so a blank or non-numeric quantity in
            ' column 5 fails just as zero or a negative value does.
            If NORRARA.Numeros.ValEx(ItemsGrid.TextMatrix(rowIndex, 5), 0) <= 0 Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277120103) & (rowIndex + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                MainTabControl.SelectedIndex = 0
                ItemsGrid.Row = rowIndex
                ItemsGrid.Col = 5
                NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                Exit Sub
            End If

            ' Column 6 must be positive only while the validity box is checked. The same box gates
            ' the validity date check above.
            If ValidityCheckBox.Checked AndAlso NORRARA.Numeros.ValEx(ItemsGrid.TextMatrix(rowIndex, 6), 0) <= 0 Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277120077) & (rowIndex + 1) & StringResources.GetCachedString(1276123440), MsgBoxStyle.Exclamation, String.Empty)
                ItemsGrid.Row = rowIndex
                ItemsGrid.Col = 6
                NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                Exit Sub
            End If

            ' Column 14 is optional. An empty cell skips the lookup because AndAlso
            ' short-circuits.
            If ItemsGrid.TextMatrix(rowIndex, 14) <> String.Empty AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276692697), StringResources.GetCachedString(1276648071) & Replace(ItemsGrid.TextMatrix(rowIndex, 14), "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276119502) & (rowIndex + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                ItemsGrid.Row = rowIndex
                ItemsGrid.Col = 14
                NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                If MainTabControl.TabPages.Contains(ItemsTabPage) Then
                    MainTabControl.SelectedIndex = 0
                End If
                Exit Sub
            End If

            ' A failed quantity check (item code, column 5, column 9) stops the save unless
            ' setting two is on. In that case the stored row matching this record code, 1-based
            ' position and item code is compared against columns 5 and 7 as decimals. A mismatch
            ' only marks a divergence.
            If Not AccountingRules.ValidateQuantity(ItemsGrid.TextMatrix(rowIndex, 0), NORRARA.Numeros.ValEx(ItemsGrid.TextMatrix(rowIndex, 5), 0), NORRARA.Numeros.ValEx(ItemsGrid.TextMatrix(rowIndex, 9), 0)) Then
                If AccountingRules.IsSettingTwoEnabled() Then
                    If Not AccountingRules.RecordMatchesValues(StringResources.GetCachedString(1276123488), StringResources.GetCachedString(1277011569) & Val(CodeTextBox.Text) & StringResources.GetCachedString(1277122220) & (rowIndex + 1) & StringResources.GetCachedString(1277079279) & Replace(ItemsGrid.TextMatrix(rowIndex, 0), "'", "''") & StringResources.GetCachedString(1276645316), CDec(NORRARA.Numeros.ValEx(ItemsGrid.TextMatrix(rowIndex, 5), 0)), CDec(NORRARA.Numeros.ValEx(ItemsGrid.TextMatrix(rowIndex, 7), 0))) Then
                        hasDivergence = True
                    End If
                Else
                    ItemsGrid.Row = rowIndex
                    ItemsGrid.Col = 0
                    NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                    If MainTabControl.TabPages.Contains(ItemsTabPage) Then
                        MainTabControl.SelectedIndex = 0
                    End If
                    Exit Sub
                End If
            End If

            ' The row-level payment checks run only when the entity has a payment mode. Cash
            ' blocks any row found in the restricted lookup. Every other mode accumulates
            ' requiresApproval and hasRestrictedItem, each evaluated only until it first becomes
            ' True.
            If AppSession.Session.FeatureFlags.IsPaymentControlEnabled() AndAlso paymentMode <> InstallmentData.PaymentMode.None Then
                If paymentMode = InstallmentData.PaymentMode.Cash Then
                    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646888), StringResources.GetCachedString(1277075578) & Replace(ItemsGrid.TextMatrix(rowIndex, 0), "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276123456) & (rowIndex + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                        ItemsGrid.Row = rowIndex
                        ItemsGrid.Col = 0
                        NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                        If MainTabControl.TabPages.Contains(ItemsTabPage) Then
                            MainTabControl.SelectedIndex = 0
                        End If
                        Exit Sub
                    End If
                Else
                    If Not requiresApproval Then
                        requiresApproval = InstallmentData.GetApprovalStatus(ItemsGrid.TextMatrix(rowIndex, 0)) = InstallmentData.ApprovalStatus.Required
                    End If
                    If Not hasRestrictedItem Then
                        hasRestrictedItem = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646888), StringResources.GetCachedString(1277075578) & Replace(ItemsGrid.TextMatrix(rowIndex, 0), "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617))
                    End If
                End If
            End If
        Next

        ' After all rows pass, an installment sale that needs approval but has no restricted item
        ' is refused as a whole.
        If AppSession.Session.FeatureFlags.IsPaymentControlEnabled() AndAlso paymentMode = InstallmentData.PaymentMode.Installments AndAlso requiresApproval AndAlso Not hasRestrictedItem Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276126727), MsgBoxStyle.Exclamation, String.Empty)
            NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
            If MainTabControl.TabPages.Contains(ItemsTabPage) Then
                MainTabControl.SelectedIndex = 0
            End If
            Exit Sub
        End If

        ' alertSent and auditNote are passed into SendUnmatchedAlert and read afterwards to decide
        ' on authorization and on writing the audit note.
        Dim alertSent As Boolean = False
        Dim auditNote As String = String.Empty
        ' Only non-privileged sessions build quotes. Each row gives code (column 0), name (column
        ' 4) and price (column 7), plus a discount read from the stored item row keyed by record
        ' code and 1-based position. A brand-new record therefore reads no stored discount, and
        ' ValEx turns the empty result into 0.
        If Not AppSession.Session.Logger.IsPrivileged() Then
            Dim quotes As New List(Of PriceQuote)
            For quoteRow As Integer = 0 To ItemsGrid.Rows - 1
                quotes.Add(New PriceQuote() With {
                    .Code = ItemsGrid.TextMatrix(quoteRow, 0),
                    .Name = ItemsGrid.TextMatrix(quoteRow, 4),
                    .Price = NORRARA.Numeros.ValEx(ItemsGrid.TextMatrix(quoteRow, 7), 0),
                    .Discount = NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277118839), StringResources.GetCachedString(1276123488), StringResources.GetCachedString(1277011569) & Val(CodeTextBox.Text) & StringResources.GetCachedString(1277122220) & (quoteRow + 1), False), 0)})
            Next
            ' A False return ends the save with a fixed message. Nothing has been written yet.
            If Not AccountingRules.SendUnmatchedAlert(quotes, StringResources.GetCachedString(1276647384), CInt(Val(CodeTextBox.Text)), String.Empty, alertSent, auditNote, False) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277122238), MsgBoxStyle.Exclamation, String.Empty)
                Exit Sub
            End If
        End If

        ' A divergence needs a second login unless an alert was already sent or the current role
        ' is one of the five listed. The empty Case leaves those roles unchallenged.
        If hasDivergence AndAlso Not alertSent Then
            Select Case AppSession.Session.Logger.GetRole()
                Case UserRole.Mestre, UserRole.Revenda, UserRole.Suporte, UserRole.Coordenador, UserRole.Dba
                Case Else
                    Dim authorizedUser As String = String.Empty
                    If Not AccessControl.TryLogin(StringResources.GetCachedString(1276127016), StringResources.GetCachedString(1276126979), authorizedUser) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277122238), MsgBoxStyle.Exclamation, String.Empty)
                        Exit Sub
                    End If
                    ' The note grows by one entry. The separator is added only when the note
                    ' already has text, followed by the authorizing user and the current local
                    ' time.
                    auditNote = auditNote & If(auditNote.Length > 0, StringResources.GetCachedString(1276641789), String.Empty) & StringResources.GetCachedString(1276126328) & authorizedUser & StringResources.GetCachedString(1276126293) & DateTime.Now.ToString()
                    ' The authorization is logged with level 2 and names the record code and the
                    ' authorizing user.
                    AppSession.Session.Logger.WriteLog(StringResources.GetCachedString(1276854352), StringResources.GetCachedString(1276126655) & Val(CodeTextBox.Text) & StringResources.GetCachedString(1276126690) & authorizedUser & StringResources.GetCachedString(1276126711), 2, String.Empty)
            End Select
        End If

        ' The form stays disabled during the writes. A failed header write re-enables it;
        ' otherwise it is re-enabled after the item rows are written.
        Enabled = False

        ' When the status flag is gray and the record already exists, LockButton is checked only
        ' for the duration of the ResetNewCode call and unchecked afterwards. And evaluates the
        ' existence lookup even when the flag is not gray.
        If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276124616), StringResources.GetCachedString(1276823411) & Val(CodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
            CType(LockButton, CheckBox).Checked = True
            ResetNewCode(NewCodeButton, New EventArgs())
            CType(LockButton, CheckBox).Checked = False
        End If

        ' extraFilter starts empty and is handed to the header write as one of its trailing
        ' arguments.
        Dim extraFilter As String = String.Empty
        ' The name array and the value array each hold 28 entries paired by position, so a new
        ' field must be inserted at the same index in both. Numeric fields go through Val, and
        ' money fields through ValEx then FormatTwoDecimals. The rate text is formatted without
        ' ValEx. The filter keys the write by record code, and Not IsLoaded is passed as the first
        ' flag.
        If Not AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276124616),
            New String() {
                StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276126677), StringResources.GetCachedString(1276126501),
                StringResources.GetCachedString(1276684334), StringResources.GetCachedString(1276848566), StringResources.GetCachedString(1276852153),
                StringResources.GetCachedString(1276848371), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276644303),
                StringResources.GetCachedString(1276893796), StringResources.GetCachedString(1276822729), StringResources.GetCachedString(1276824631),
                StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276853852), StringResources.GetCachedString(1276682548),
                StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276852110),
                StringResources.GetCachedString(1277124150), StringResources.GetCachedString(1276119412), StringResources.GetCachedString(1276119368),
                StringResources.GetCachedString(1276119388), StringResources.GetCachedString(1277124201), StringResources.GetCachedString(1277120643),
                StringResources.GetCachedString(1277120663), StringResources.GetCachedString(1276852194), StringResources.GetCachedString(1276684804),
                StringResources.GetCachedString(1276853379)},
            New String() {
                CStr(Val(OwnerCodeTextBox.Text)),
                CStr(ValidityDatePicker.Value),
                CStr(ValidityCheckBox.Checked),
                CStr(typeKey),
                CStr(CInt(Val(CategoryComboBox.Text))),
                ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(DiscountTextBox.Text, 0)), String.Empty),
                DocumentTextBox.Text,
                CStr(Val(CodeTextBox.Text)),
                ReferenceTextBox.Text,
                ReportHelper.FormatTwoDecimals(RateTextBox.Text, String.Empty),
                CStr(IssueDatePicker.Value),
                CStr(DeliveryDatePicker.Value),
                CStr(Val(EntityCodeTextBox.Text)),
                EntityNameTextBox.Text,
                CStr(Val(SellerCodeTextBox.Text)),
                CStr(Val(DescriptionTextBox.Text)),
                CStr(Val(AgentCodeTextBox.Text)),
                ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(FreightTextBox.Text, 0)), String.Empty),
                ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(InsuranceTextBox.Text, 0)), String.Empty),
                ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(ExpensesTextBox.Text, 0)), String.Empty),
                ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(TaxTextBox.Text, 0)), String.Empty),
                ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(SubtotalTextBox.Text, 0)), String.Empty),
                ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(TotalTextBox.Text, 0)), String.Empty),
                CStr(EnableCheck.Checked),
                CStr(Val(TypeComboBox.Text)),
                ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(CommissionTextBox.Text, 0)), String.Empty),
                InputBox.Text,
                ObservationTextBox.Text},
            StringResources.GetCachedString(1276823411) & Val(CodeTextBox.Text),
            Not IsLoaded, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, extraFilter, String.Empty) Then
            ' A failed header write leaves the item rows untouched and restores the form, but
            ' CanSelect stays False.
            Enabled = True
            Exit Sub
        End If

        ' The audit note is written as a separate single-field update. This happens only when a
        ' divergence was found and the note ended up non-blank.
        If hasDivergence AndAlso Trim(auditNote) <> String.Empty Then
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276124616),
                New String() {StringResources.GetCachedString(1276126527)},
                New String() {auditNote},
                StringResources.GetCachedString(1276823411) & Val(CodeTextBox.Text),
                False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
        End If

        ' All stored item rows for this record code are deleted before the grid is rewritten, so
        ' rows removed from the grid do not stay stored.
        AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276124438), StringResources.GetCachedString(1276823411) & Val(CodeTextBox.Text), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)

        ' Each row is written with 14 name/value pairs by position. The key combines record code,
        ' item code and 1-based row number, so the same item on two rows gives two keys. The last
        ' value is 1 when column 11 reads 3, else 0. Return values of these writes are not
        ' checked.
        For itemRow As Integer = 0 To ItemsGrid.Rows - 1
            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276124438),
                New String() {
                    StringResources.GetCachedString(1276989734), StringResources.GetCachedString(1276842564), StringResources.GetCachedString(1276684478),
                    StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276843879),
                    StringResources.GetCachedString(1276848496), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276849739),
                    StringResources.GetCachedString(1276848453), StringResources.GetCachedString(1276648922), StringResources.GetCachedString(1277121350),
                    StringResources.GetCachedString(1276854141), StringResources.GetCachedString(1276122800)},
                New Object() {
                    itemRow + 1,
                    ItemsGrid.TextMatrix(itemRow, 14),
                    ItemsGrid.TextMatrix(itemRow, 0),
                    Val(CodeTextBox.Text),
                    ItemsGrid.TextMatrix(itemRow, 2),
                    ItemsGrid.TextMatrix(itemRow, 4),
                    ReportHelper.FormatTwoDecimals(ItemsGrid.TextMatrix(itemRow, 6), String.Empty),
                    ReportHelper.FormatUnitCell(ItemsGrid.TextMatrix(itemRow, 5), String.Empty, True),
                    ReportHelper.FormatTwoDecimals(ItemsGrid.TextMatrix(itemRow, 8), String.Empty),
                    ReportHelper.FormatFourDecimals(ItemsGrid.TextMatrix(itemRow, 9), String.Empty),
                    ItemsGrid.TextMatrix(itemRow, 3),
                    Trim(ItemsGrid.TextMatrix(itemRow, 10)),
                    ReportHelper.FormatTwoDecimals(ItemsGrid.TextMatrix(itemRow, 7), String.Empty),
                    If(Val(ItemsGrid.TextMatrix(itemRow, 11)) = 3, 1, 0)},
                StringResources.GetCachedString(1276823411) & Val(CodeTextBox.Text) & StringResources.GetCachedString(1276857679) & Replace(ItemsGrid.TextMatrix(itemRow, 0), "'", "''") & StringResources.GetCachedString(1277074578) & (itemRow + 1),
                False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)
        Next

        ' Unit status changes are applied once, after all item rows exist, using the record code
        ' and a second argument of 0.
        AccountingRules.ApplyUnitStatusChanges(CInt(Val(CodeTextBox.Text)), 0)
        CanSelect = True
        Enabled = True
        ' CanSelect was set True just above, so the argument passed to Signal here is 0.
        StatusFlag.Signal(If(CanSelect, 0, If(StatusFlag.IsGray, 2, 1)))
        ' LoadRecord is called after every write has run, just before focus returns to the form.
        LoadRecord()
        NORRARA.Visual.Forms.Foco(Me, True, True)
    End Sub

End Class
