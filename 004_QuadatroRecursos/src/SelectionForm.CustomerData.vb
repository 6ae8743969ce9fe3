' Fills the form from the record whose number is in ReferenceTextBox, or resets every field to
' defaults when the query returns no rows, then loads related rows into ResultsGrid and, behind a
' feature flag, SecondGrid, and recalculates totals. LoadCustomerData disables the form, sets
' IsLoading and disables InfoFlag while it writes fields, and restores them at the end;
' LoadAddressRecord reads IsLoading to decide whether to rewrite grid column 15. The shared
' _address field is replaced both by the load and by LoadAddressRecord, and each time it is
' rendered into EmailTextBox through MontaEnderecoTelas. The remaining handlers look up text from
' codes typed into boxes, color StreetTextBox by its contents, and resize NumberTextBox.
Imports NORRARA.Dados
Imports NORRARA.Visual.Forms
Imports NORRARA.Enderecos

Partial Public Class SelectionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing while BlockButton is checked, so the grids are not refreshed either. When the
    ''' record exists and the user has full access, a mismatch between Logger.GetRowCount() and the
    ''' record's column that is later shown in UserCodeTextBox shows a message and resets the form
    ''' through NewButton_Click.
    ''' </summary>
    Public Sub LoadCustomerData()
        ' Read only after TBExecutaSql reports a positive row count.
        Dim recCadastro As Recordset = Nothing
        Dim baseDados As BaseDadosX

        If Not BlockButton.Checked Then

            ' The form is disabled and IsLoading is set before any field is written, so handlers
            ' that check IsLoading treat the field changes below as part of a load.
            Me.Enabled = False
            IsLoading = True
            InfoFlag.Disabled = True

            ' Val turns the reference text into a number before it is appended to the query, so
            ' "12abc" becomes 12 and an empty box becomes 0.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276148108) & Val(ReferenceTextBox.Text), recCadastro, String.Empty, True, String.Empty, False) > 0 Then

                If AccessControl.HasFullAccess() AndAlso AppSession.Session.Logger.GetRowCount() <> Val(recCadastro.Value(StringResources.GetCachedString(1276682506))) Then
                    Me.Enabled = True
                    IsLoading = False
                    AccessControl.ShowInfo(StringResources.GetCachedString(1276148220))
                    NewButton_Click(NewButton, New System.EventArgs)
                    Exit Sub
                End If

                ' Plain columns are copied as returned, and the date pickers use ValueDate.
                SearchTextBox.Text = recCadastro.Value(StringResources.GetCachedString(1276126527))
                SeventeenthTextBox.Text = recCadastro.Value(StringResources.GetCachedString(1276644303))
                CodeTextBox.Text = recCadastro.Value(StringResources.GetCachedString(1277141651))
                EndDatePicker.Value = recCadastro.ValueDate(StringResources.GetCachedString(1276822729))
                NameTextBox.Text = recCadastro.Value(StringResources.GetCachedString(1276848371))
                StartDatePicker.Value = recCadastro.ValueDate(StringResources.GetCachedString(1276133367))
                IssueDatePicker.Value = recCadastro.ValueDate(StringResources.GetCachedString(1276146676))
                NameTextBox2.Text = recCadastro.Value(StringResources.GetCachedString(1276146252))
                ShortNameTextBox.Text = recCadastro.Value(StringResources.GetCachedString(1276146269))
                CityTextBox.Text = recCadastro.Value(StringResources.GetCachedString(1276682548))
                ComplementTextBox.Text = recCadastro.Value(StringResources.GetCachedString(1276685264))
                ' Money columns go through FormatTwoDecimals. The four-decimal columns further
                ' down use FormatFourDecimals instead.
                AmountTextBox.Text = ReportHelper.FormatTwoDecimals(recCadastro.Value(StringResources.GetCachedString(1276146576)), String.Empty)

                ' This replaces whatever _address held before. The address comes from the
                ' reference number with the all-addresses entity type and the active record type,
                ' and it is then rendered into EmailTextBox.
                _address = AppSession.Session.FieldValues.GetAddressLoader().LoadEndereco(EnderecoService.TipoEntidade.teTodosEnderecos,
                                         Val(ReferenceTextBox.Text),
                                         EnderecoService.TipoRegistro.seAtivo)
                EmailTextBox.Text = MontaEnderecoTelas(_address, String.Empty, String.Empty, False)

                CountryTextBox.Text = recCadastro.Value(StringResources.GetCachedString(1276684804))
                RegionTextBox.Text = recCadastro.Value(StringResources.GetCachedString(1276146662))
                SecondEditedTextBox.Text = recCadastro.Value(StringResources.GetCachedString(1276698553))
                DistrictTextBox.Text = recCadastro.Value(StringResources.GetCachedString(1276685597))
                IbgeCodeTextBox.Text = recCadastro.Value(StringResources.GetCachedString(1277100764))
                UserCodeTextBox.Text = recCadastro.Value(StringResources.GetCachedString(1276682506))
                ' The column passes through Val and then CStr before the combo search, so "07" is
                ' searched as "7" and blank text as "0".
                EditionCombo.SelectedIndex = LocalizaItemCombo(EditionCombo, CStr(Val(recCadastro.Value(StringResources.GetCachedString(1276848566)))), True, True, -1)
                RemarksTextBox.Text = recCadastro.Value(StringResources.GetCachedString(1276944956))

                ' FilterComboBox stays disabled while its index is set and is enabled again once a
                ' selection has been made.
                FilterComboBox.Enabled = False

                FilterComboBox.Enabled = False

                ' A non-zero value in this column is matched numerically against each item's
                ' ItemData, and the first match wins. For example, with value 5 and ItemData 2, 5,
                ' 5, index 1 is selected. With no match the index is left unchanged. A zero value
                ' falls back to a text search on another column.
                If Val(recCadastro.Value(StringResources.GetCachedString(1276684334))) <> 0 Then
                    For i As Integer = 0 To FilterComboBox.Items.Count - 1
                        If Val(ItemData(FilterComboBox, i)) = Val(recCadastro.Value(StringResources.GetCachedString(1276684334))) Then
                            FilterComboBox.SelectedIndex = i
                            Exit For
                        End If
                    Next
                Else
                    FilterComboBox.SelectedIndex = LocalizaItemCombo(FilterComboBox, CStr(Val(recCadastro.Value(StringResources.GetCachedString(1277120663)))), True, True, -1)
                End If

                FilterComboBox.Enabled = True

                ' The box is disabled while Checked is written. Any non-zero column value counts
                ' as checked, and whether the user can edit the box afterwards depends only on
                ' IsSettingThreeEnabled.
                ActiveCheckBox.Enabled = False
                ActiveCheckBox.Checked = Val(recCadastro.Value(StringResources.GetCachedString(1277120643))) <> 0
                ActiveCheckBox.Enabled = AccountingRules.IsSettingThreeEnabled()

                FirstAmountTextBox.Text = ReportHelper.FormatTwoDecimals(recCadastro.Value(StringResources.GetCachedString(1276852153)), String.Empty)

                SecondAmountTextBox.Text = ReportHelper.FormatTwoDecimals(recCadastro.Value(StringResources.GetCachedString(1276852110)), String.Empty)

                ThirdEditedTextBox.Text = ReportHelper.FormatTwoDecimals(recCadastro.Value(StringResources.GetCachedString(1276852194)), String.Empty)

                SixthTextBox.Text = ReportHelper.FormatTwoDecimals(recCadastro.Value(StringResources.GetCachedString(1277124150)), String.Empty)

                SeventhTextBox.Text = ReportHelper.FormatTwoDecimals(recCadastro.Value(StringResources.GetCachedString(1276119412)), String.Empty)

                FifthTextBox.Text = ReportHelper.FormatTwoDecimals(recCadastro.Value(StringResources.GetCachedString(1276119368)), String.Empty)

                EighthTextBox.Text = ReportHelper.FormatTwoDecimals(recCadastro.Value(StringResources.GetCachedString(1276119388)), String.Empty)

                ThirdAmountTextBox.Text = ReportHelper.FormatTwoDecimals(recCadastro.Value(StringResources.GetCachedString(1277124201)), String.Empty)

                ' ByNameRadio is chosen only when setting one is on and the column is exactly 1. A
                ' value of 2, or setting one being off, selects ByCodeRadio.
                If AccountingRules.IsSettingOneEnabled() AndAlso Val(recCadastro.Value(StringResources.GetCachedString(1276146485))) = 1 Then
                    ByNameRadio.Checked = True
                Else
                    ByCodeRadio.Checked = True
                End If

                FileTextBox.Text = ReportHelper.FormatTwoDecimals(recCadastro.Value(StringResources.GetCachedString(1276146464)), String.Empty)

                QuickSearchBox.Text = ReportHelper.FormatTwoDecimals(recCadastro.Value(StringResources.GetCachedString(1276146632)), String.Empty)

                TwelfthEditedTextBox.Text = ReportHelper.FormatFourDecimals(recCadastro.Value(StringResources.GetCachedString(1277121366)), String.Empty)

                ' The unit is trimmed but not formatted.
                UnitTextBox.Text = Trim(CStr(recCadastro.Value(StringResources.GetCachedString(1277121350))))

                EleventhTextBox.Text = ReportHelper.FormatTwoDecimals(recCadastro.Value(StringResources.GetCachedString(1276893796)), String.Empty)

                TenthTextBox.Text = ReportHelper.FormatTwoDecimals(recCadastro.Value(StringResources.GetCachedString(1276146612)), String.Empty)
                ' This copies the already formatted text, so it must stay after EleventhTextBox is
                ' filled. Both boxes then show the same string.
                CodeTextBox2.Text = EleventhTextBox.Text

                ContactTextBox.Text = ReportHelper.FormatFourDecimals(recCadastro.Value(StringResources.GetCachedString(1277124291)), String.Empty)

                WebsiteTextBox.Text = ReportHelper.FormatFourDecimals(recCadastro.Value(StringResources.GetCachedString(1277124307)), String.Empty)

                RateTextBox.Text = ReportHelper.FormatFourDecimals(recCadastro.Value(StringResources.GetCachedString(1276146449)), String.Empty)

                StreetTextBox.Text = recCadastro.Value(StringResources.GetCachedString(1276879526))

                NoticeTextBox.Text = recCadastro.ValueStr(StringResources.GetCachedString(1276694838))
                ' A plain Signal marks a loaded record. The empty-record path signals ifFormVazio
                ' instead.
                InfoFlag.Signal()

            Else
                ' When there are no rows, the fields are reset to defaults for a new record. Both
                ' date ranges start today, and the issue date gets a fixed early literal.
                SearchTextBox.Text = String.Empty
                EndDatePicker.Value = Today
                StartDatePicker.Value = Today
                ShortNameTextBox.Text = String.Empty
                NameTextBox2.Text = String.Empty
                IssueDatePicker.Value = #1/1/1753#
                ' The default comes from a single table field read with TBLerCampoTabela and is
                ' trimmed.
                SeventeenthTextBox.Text = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276147973), False))
                CodeTextBox.Text = String.Empty
                NameTextBox.Text = String.Empty
                ' The city default is read from the logger under the same key that names the city
                ' column in the record path.
                CityTextBox.Text = AppSession.Session.Logger.ReadValue(StringResources.GetCachedString(1276682548))
                ComplementTextBox.Text = String.Empty
                ' Every amount field is reset from the same cached default string, using the same
                ' two- or four-decimal formatting as the load path.
                AmountTextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)

                ' The cleared address is rendered as well, so EmailTextBox matches the empty
                ' _address.
                _address = LimpaEndereco()

                EmailTextBox.Text = MontaEnderecoTelas(_address, String.Empty, String.Empty, False)

                CountryTextBox.Text = String.Empty
                RegionTextBox.Text = String.Empty
                SecondEditedTextBox.Text = String.Empty
                DistrictTextBox.Text = String.Empty
                IbgeCodeTextBox.Text = String.Empty
                UserCodeTextBox.Text = String.Empty
                ' With no record to read, the edition is chosen from
                ' AccountingRules.ReadConfigCount().
                EditionCombo.SelectedIndex = LocalizaItemCombo(EditionCombo, CStr(AccountingRules.ReadConfigCount()), True, True, -1)
                RemarksTextBox.Text = String.Empty

                FilterComboBox.Enabled = False
                ' The fixed index 3 assumes FilterComboBox holds at least four items.
                FilterComboBox.SelectedIndex = 3
                FilterComboBox.Enabled = True

                ActiveCheckBox.Enabled = False
                ' New records start active, but the box is editable only when setting three is on.
                ActiveCheckBox.Checked = True
                ActiveCheckBox.Enabled = AccountingRules.IsSettingThreeEnabled()

                FirstAmountTextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
                SecondAmountTextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
                ThirdEditedTextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
                SixthTextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
                SeventhTextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
                FifthTextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
                EighthTextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
                ThirdAmountTextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)

                ByCodeRadio.Checked = True
                FileTextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
                QuickSearchBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
                TwelfthEditedTextBox.Text = ReportHelper.FormatFourDecimals(StringResources.GetCachedString(1276648305), String.Empty)
                UnitTextBox.Text = String.Empty
                EleventhTextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
                TenthTextBox.Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
                CodeTextBox2.Text = EleventhTextBox.Text

                ' ContactTextBox, WebsiteTextBox and RateTextBox share one cached default.
                ' StreetTextBox uses a different one.
                StreetTextBox.Text = StringResources.GetCachedString(1276122624)
                ContactTextBox.Text = StringResources.GetCachedString(1276147999)
                WebsiteTextBox.Text = StringResources.GetCachedString(1276147999)
                RateTextBox.Text = StringResources.GetCachedString(1276147999)
                NoticeTextBox.Text = CStr(AccountingRules.GetDefaultCode())

                ' This may override the ByCodeRadio choice made above. With setting one on,
                ' ByNameRadio is chosen when the fiscal feature is off or its sub-mode is on; for
                ' example, feature on with sub-mode off gives ByCodeRadio.
                If AccountingRules.IsSettingOneEnabled() Then
                    If Not FiscalItemRules.IsFeatureEnabled() OrElse FiscalItemRules.IsSubModeEnabled() Then
                        ByNameRadio.Checked = True
                    Else
                        ByCodeRadio.Checked = True
                    End If
                Else
                    ByCodeRadio.Checked = True
                End If

                InfoFlag.Signal(NORRARA.Visual.InfoFlag.Flags.ifFormVazio)
            End If

            ' Drops the recordset reference before the grids are loaded.
            recCadastro = Nothing

            ' The database object is fetched, handed to AddSql and then stored back with
            ' SetDatabase. The same sequence is repeated for SecondGrid. The query puts the
            ' reference number between two cached fragments.
            baseDados = AppSession.GetDatabase()
            ResultsGrid.AddSql(baseDados, StringResources.GetCachedString(1276148075) & Val(ReferenceTextBox.Text) & StringResources.GetCachedString(1276150798), False, True, False)
            AppSession.SetDatabase(baseDados)

            ' This is read after either branch has filled ComplementTextBox, so a blank default
            ' gives supplierId 0.
            Dim supplierId As Integer = Val(ComplementTextBox.Text)

            ' Redraw is off during the per-row updates and RecalculateTotals, and is turned back
            ' on only afterwards.
            ResultsGrid.AutoRedraw = False
            For i As Integer = 0 To ResultsGrid.Rows - 1
                Dim itemCode As String = ResultsGrid.TextMatrix(i, 0)
                ' For each row, the numeric code in column 16 is replaced by its StatusCatalog
                ' label, and column 15 is filled from ReadTableField using the item code in column
                ' 0 and the supplier number.
                UpdateRowEditState(i)
                ResultsGrid.SetValue(i, 16, StatusCatalog.StatusLabel(CShort(Val(ResultsGrid.TextMatrix(i, 16)))))
                ResultsGrid.SetValue(i, 15, AccountingRules.ReadTableField(itemCode, supplierId))

                ' The extra edit-state and note columns are maintained only when the myo flag is
                ' on. UpdateRowNote checks the same flag again itself.
                If AppSession.Session.FeatureFlags.myo() Then
                    ApplyRowEditState(i)
                    UpdateRowNote(i)
                End If
            Next

            ' SecondGrid is loaded only under the mym flag. A row is painted yellow when its last
            ' column reads as 0, and Val makes blank text count as 0 too.
            If AppSession.Session.FeatureFlags.mym() Then

                baseDados = AppSession.GetDatabase()
                SecondGrid.AddSql(baseDados, StringResources.GetCachedString(1276150875) & Val(ReferenceTextBox.Text) & StringResources.GetCachedString(1276150494), True, True, False)
                AppSession.SetDatabase(baseDados)

                For i As Integer = 0 To SecondGrid.Rows - 1
                    If Val(SecondGrid.TextMatrix(i, SecondGrid.Cols - 1)) = 0 Then SecondGrid.SetRowBackColor(i, Color.Yellow)
                Next
            End If

            RecalculateTotals()

            ResultsGrid.AutoRedraw = True

            ' IsLoading is cleared before RefreshAlertButton() and the row selection, so anything those trigger
            ' runs as a normal edit rather than a load.
            IsLoading = False

            RefreshAlertButton()

            ' Setting Row is skipped on an empty grid, so no row index is set when ResultsGrid has
            ' no rows.
            If ResultsGrid.Rows > 0 Then
                ResultsGrid.Row = 0
            End If

            ' The form is re-enabled and InfoFlag is turned back on only after all loading and
            ' grid work has finished.
            Me.Enabled = True

            InfoFlag.Disabled = False
        End If

    End Sub
    ''' <summary>
    ''' Column 28 is cleared first, so rows whose column 24 is not 1 or 3 end up blank. For types 1
    ''' and 3, a non-zero column 27 is used as the lookup key, otherwise a non-zero column 25. For
    ''' example, type 3 with column 27 "0" and column 25 "42" looks up 42. The cached prefix is
    ''' added only when the lookup returns text.
    ''' </summary>
    Private Sub UpdateRowNote(ByVal row As Integer)
        If AppSession.Session.FeatureFlags.myo() Then
            ResultsGrid.SetValue(row, 28, String.Empty)
            Dim operationType As Double = Val(ResultsGrid.TextMatrix(row, 24))
            If operationType = 1 OrElse operationType = 3 Then
                Dim authorization As String = String.Empty
                If Val(ResultsGrid.TextMatrix(row, 27)) Then
                    authorization = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277004799), StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276823411) & Val(ResultsGrid.TextMatrix(row, 27)), False)
                ElseIf Val(ResultsGrid.TextMatrix(row, 25)) Then
                    authorization = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277004799), StringResources.GetCachedString(1276653497), StringResources.GetCachedString(1276823411) & Val(ResultsGrid.TextMatrix(row, 25)), False)
                End If
                ResultsGrid.SetValue(row, 28, If(authorization = String.Empty, String.Empty, StringResources.GetCachedString(1276150303)) & authorization)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The numeric code in UserCodeTextBox (0 when blank) selects the text shown in
    ''' UserNameTextBox, and the rows are then recalculated with -1.
    ''' </summary>
    Private Sub LoadDescriptionFromCode(ByVal sender As System.Object, ByVal e As System.EventArgs)
        UserNameTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276644309) & Val(UserCodeTextBox.Text), False)
        RecalculateRows(-1)
    End Sub
    ''' <summary>
    ''' The searches ignore case because of CompareMethod.Text. Either of the first two substrings
    ''' gives yellow and takes priority over the third, which gives red. Text with none of them goes
    ''' back to the control color.
    ''' </summary>
    Private Sub HighlightStatusText(ByVal sender As Object, ByVal e As EventArgs)
        If InStr(1, StreetTextBox.Text, StringResources.GetCachedString(1276122363), CompareMethod.Text) > 0 Or _
           InStr(1, StreetTextBox.Text, StringResources.GetCachedString(1276122309), CompareMethod.Text) > 0 Then

            StreetTextBox.BackColor = Color.Yellow
        ElseIf InStr(1, StreetTextBox.Text, StringResources.GetCachedString(1277108690), CompareMethod.Text) > 0 Then
            StreetTextBox.BackColor = Color.Red
        Else
            StreetTextBox.BackColor = SystemColors.Control
        End If
    End Sub
    ''' <summary>
    ''' Delegates to RefreshAlertButton, which ignores the event arguments.
    ''' </summary>
    Private Sub RefreshList(ByVal sender As Object, ByVal e As EventArgs)
        RefreshAlertButton()
    End Sub
    ''' <summary>
    ''' Reloads the details tied to the number in ComplementTextBox. PhoneTextBox is cleared on
    ''' every call. When no row is found, the text fields set in the found branch are cleared and
    ''' EditionCombo goes back to index 0, but DistrictTextBox, SecondEditedTextBox and
    ''' UserCodeTextBox keep their previous values.
    ''' </summary>
    Private Sub LoadAddressRecord(ByVal sender As Object, ByVal e As EventArgs)

        Dim recFornecedor As Recordset = Nothing

        PhoneTextBox.Text = String.Empty

        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276150382) & Val(ComplementTextBox.Text), recFornecedor, String.Empty, True, String.Empty, False) > 0 Then
            Dim addressText As String = AppSession.Session.FieldValues.GetAddressLoader().GetCidadeUfPais(Val(ComplementTextBox.Text), EnderecoService.TipoEntidade.pteEntrega, EnderecoService.TipoRegistro.ecPrincipalEntrega)
            ' NumberTextBox joins one record column, a cached separator and the text from
            ' GetCidadeUfPais for the delivery entity type.
            NumberTextBox.Text = recFornecedor.Value(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1276644135) & addressText
            ' This replaces _address with the pteEntrega address for the same number, which
            ' overrides any address set by LoadCustomerData, and renders it into EmailTextBox.
            _address = AppSession.Session.FieldValues.GetAddressLoader().LoadEndereco(EnderecoService.TipoEntidade.pteEntrega,
                                         Val(ComplementTextBox.Text),
                                         EnderecoService.TipoRegistro.seAtivo)
            EmailTextBox.Text = MontaEnderecoTelas(_address, String.Empty, String.Empty, False)

            CountryTextBox.Text = recFornecedor.Value(StringResources.GetCachedString(1276684804))
            RegionTextBox.Text = recFornecedor.Value(StringResources.GetCachedString(1276679521))
            DistrictTextBox.Text = recFornecedor.Value(StringResources.GetCachedString(1276685597))
            SecondEditedTextBox.Text = recFornecedor.Value(StringResources.GetCachedString(1276698553))
            UserCodeTextBox.Text = recFornecedor.Value(StringResources.GetCachedString(1276682506))
            EditionCombo.SelectedIndex = LocalizaItemCombo(EditionCombo, CStr(Val(recFornecedor.Value(StringResources.GetCachedString(1277120983)))), True, True, -1)
        Else
            NumberTextBox.Text = String.Empty

            _address = LimpaEndereco()

            EmailTextBox.Text = String.Empty
            CountryTextBox.Text = String.Empty
            RegionTextBox.Text = String.Empty
            EditionCombo.SelectedIndex = 0
        End If

        recFornecedor = Nothing

        ' Column 15 is refilled only outside a load, because LoadCustomerData fills that column
        ' itself row by row with ReadTableField.
        If Not IsLoading Then FormStateHelpers.FillGridColumnFromField(ResultsGrid, Val(ComplementTextBox.Text), 15, 0)

        ' The rows are recalculated whether or not the lookup found a record.
        RecalculateRows(-1)

    End Sub
    ''' <summary>
    ''' The icon is chosen from the numeric value of ComplementTextBox, which is 0 when the box is
    ''' blank.
    ''' </summary>
    Private Sub UpdateAlertButton()
        FormStateHelpers.SetAlertButtonIcon(AlertButton, Val(ComplementTextBox.Text))
    End Sub
    ''' <summary>
    ''' The box is made 42 high and brought to the front so it draws over its neighbours, and
    ''' ZipCodeTextBox is hidden while it is enlarged.
    ''' </summary>
    Private Sub ExpandNotesPanel(ByVal sender As System.Object, ByVal e As System.EventArgs)
        NumberTextBox.Height = 42
        NumberTextBox.BringToFront()
        ZipCodeTextBox.Visible = False
    End Sub
    ''' <summary>
    ''' Restores the height to 20 and shows ZipCodeTextBox again, undoing ExpandNotesPanel.
    ''' </summary>
    Private Sub CollapseNotesPanel(ByVal sender As System.Object, ByVal e As System.EventArgs)
        NumberTextBox.Height = 20
        ZipCodeTextBox.Visible = True
    End Sub
    ''' <summary>
    ''' Forwards with ComplementTextBox as the sender, which ExpandNotesPanel ignores.
    ''' </summary>
    Private Sub OnNotesEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ExpandNotesPanel(ComplementTextBox, New System.EventArgs)
    End Sub
    ''' <summary>
    ''' Forwards to CollapseNotesPanel, which also ignores its sender.
    ''' </summary>
    Private Sub OnNotesLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CollapseNotesPanel(ComplementTextBox, New System.EventArgs)
    End Sub
    ''' <summary>
    ''' SearchTextBox2 is looked up from the district number. When the district stored for the
    ''' ComplementTextBox number equals DistrictTextBox (for example both 10), IbgeCodeTextBox is
    ''' read from that same record. Otherwise (for example a box value of 12) a query combining both
    ''' numbers supplies it, and the box is cleared when no row comes back.
    ''' </summary>
    Private Sub LoadSecondaryCode(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim recRegiao As Recordset = Nothing

        SearchTextBox2.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1276644309) & Val(DistrictTextBox.Text), False)
        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685597),
                                    StringResources.GetCachedString(1276671940),
                                    StringResources.GetCachedString(1276644309) & Val(ComplementTextBox.Text), False)) = Val(DistrictTextBox.Text) Then
            IbgeCodeTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277100764),
                StringResources.GetCachedString(1276671940),
                StringResources.GetCachedString(1276644309) & Val(ComplementTextBox.Text), False)
        Else
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276150363) & Val(DistrictTextBox.Text) & StringResources.GetCachedString(1277052218) & Val(ComplementTextBox.Text) & StringResources.GetCachedString(1276150683), recRegiao, String.Empty, True, String.Empty, False) > 0 Then
                IbgeCodeTextBox.Text = recRegiao.Value(StringResources.GetCachedString(1277100764))
            Else
                IbgeCodeTextBox.Text = String.Empty
            End If
        End If

        ' Drops the recordset reference once IbgeCodeTextBox has been filled.
        recRegiao = Nothing

    End Sub
End Class
