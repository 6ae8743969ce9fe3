' Fills a record-editing form from one database row selected by the number in RecordKeyBox, or
' resets every field to blank defaults when no row comes back. It also handles address editing and
' a few lookup links. LoadRecordData does nothing while the lock button is checked. Otherwise it
' keeps GetInfoFlag disabled during the fill and then signals Nenhum for a loaded record or Novo
' for a blank one. The three address fields _addressOne, _addressTwo and _addressThree are shared
' state: LoadRecordData loads or clears them, and OnEditAddressLinkClicked edits the first and may
' copy it into the other two. The remaining handlers run a command built from a text box, or fill
' display boxes with single fields read by a numeric code typed in another box.
Imports NORRARA
Imports NORRARA.Geral
Imports NORRARA.Dados
Imports NORRARA.Visual
Imports NORRARA.Visual.Forms
Imports NORRARA.Enderecos

Partial Public NotInheritable Class RecordEditorForm5
    Inherits Form

    ''' <summary>
    ''' Every control is written in both branches, so nothing from a previously shown record
    ''' survives. After either branch, the same closing steps refresh attachments, the alert icon,
    ''' the tri-state handlers and the grid action. Every key use passes RecordKeyBox.Text through
    ''' Val, so "12a" becomes 12 and a blank box becomes 0.
    ''' </summary>
    Private Sub LoadRecordData()
        Dim rs As Recordset = Nothing
        If Not GetLockButton.Checked Then
            ' The flag stays disabled through the whole fill, including the Signal call at the end
            ' of each branch, and is re-enabled only after the closing steps.
            GetInfoFlag.Disabled = True
            Dim db As BaseDadosX = AppSession.GetDatabase()
            ' The key is appended as a number rather than raw text: Val turns "abc" into 0 and "7
            ' x" into 7 before CStr puts it back into the query.
            Dim sql As String = StringResources.GetCachedString(1276122324) & CStr(Val(RecordKeyBox.Text))
            Dim errorMessage As String = String.Empty
            ' The recordset comes back through the rs argument. Only a positive result takes the
            ' load branch; zero or less takes the reset branch, which treats the key as a new
            ' record.
            If db.TBExecutaSql(sql, rs, errorMessage, True, String.Empty, False) > 0 Then
                ' Only a stored value of exactly 1 selects FilterRadioOn. Any other value,
                ' including blank (Val gives 0), selects FilterRadioOff.
                If Val(rs.Value(StringResources.GetCachedString(1276682126))) = 1 Then
                    FilterRadioOn.Checked = True
                Else
                    FilterRadioOff.Checked = True
                End If
                ' A DateTimePicker throws when Value is set above MaxDate, so later stored dates
                ' are clamped to MaxDate instead. The same clamp is applied to IssueDatePicker
                ' below.
                If rs.ValueDate(StringResources.GetCachedString(1276824611)) > StartDatePicker.MaxDate Then
                    StartDatePicker.Value = StartDatePicker.MaxDate
                Else
                    StartDatePicker.Value = rs.ValueDate(StringResources.GetCachedString(1276824611))
                End If
                If rs.ValueDate(StringResources.GetCachedString(1276470696)) > IssueDatePicker.MaxDate Then
                    IssueDatePicker.Value = IssueDatePicker.MaxDate
                Else
                    IssueDatePicker.Value = rs.ValueDate(StringResources.GetCachedString(1276470696))
                End If
                ' The tri-state comes from two columns, and the first one wins. If both are 1, the
                ' box is Indeterminate. If the first is 0 and the second 1, it is Checked. If both
                ' are 0, it is Unchecked. FlagCheckB and FlagCheckC follow the same pattern with
                ' their own column pairs.
                If Val(rs.Value(StringResources.GetCachedString(1276363639))) = 1 Then
                    FlagCheckA.CheckState = CheckState.Indeterminate
                ElseIf Val(rs.Value(StringResources.GetCachedString(1276838451))) = 1 Then
                    FlagCheckA.CheckState = CheckState.Checked
                Else
                    FlagCheckA.CheckState = CheckState.Unchecked
                End If
                If Val(rs.Value(StringResources.GetCachedString(1276363594))) = 1 Then
                    FlagCheckB.CheckState = CheckState.Indeterminate
                ElseIf Val(rs.Value(StringResources.GetCachedString(1276838424))) = 1 Then
                    FlagCheckB.CheckState = CheckState.Checked
                Else
                    FlagCheckB.CheckState = CheckState.Unchecked
                End If
                If Val(rs.Value(StringResources.GetCachedString(1275620151))) = 1 Then
                    FlagCheckC.CheckState = CheckState.Indeterminate
                ElseIf Val(rs.Value(StringResources.GetCachedString(1275620244))) = 1 Then
                    FlagCheckC.CheckState = CheckState.Checked
                Else
                    FlagCheckC.CheckState = CheckState.Unchecked
                End If
                GetAddressTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276698553)))
                GetFilterTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276685597)))
                GetZipTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1277100764)))
                ' Code 9 selects OtherRadioButton and 1 selects GetActiveRadioButton. Every other
                ' value, including 0, 2 or blank, falls to GetInactiveRadioButton.
                Select Case Val(rs.Value(StringResources.GetCachedString(1277120983)))
                    Case 9
                        OtherRadioButton.Checked = True
                    Case 1
                        GetActiveRadioButton.Checked = True
                    Case Else
                        GetInactiveRadioButton.Checked = True
                End Select
                ' The numeric column is read as a Double, turned into text and passed to
                ' ReportHelper, which returns it with two decimals.
                GetTextDescription.Text = ReportHelper.FormatTwoDecimals(CStr(rs.ValueDouble(StringResources.GetCachedString(1276349492), 9)), String.Empty)
                ExtraTextA.Text = CStr(rs.Value(StringResources.GetCachedString(1275620110)))
                MotherNameBox.Text = CStr(rs.Value(StringResources.GetCachedString(1277136498)))
                TextBoxSlot46.Text = CStr(rs.Value(StringResources.GetCachedString(1276838766)))
                TextBoxSlot44.Text = CStr(rs.Value(StringResources.GetCachedString(1276838139)))
                TextBoxSlot42.Text = CStr(rs.Value(StringResources.GetCachedString(1276837943)))
                ' Any nonzero value checks ActiveCheck. GetCheckOptionB needs the integer to be
                ' exactly 1.
                ActiveCheck.Checked = Val(rs.Value(StringResources.GetCachedString(1277136455))) <> 0
                GetCheckOptionB.Checked = rs.ValueInteger(StringResources.GetCachedString(1277128426)) = 1
                ' The three addresses are loaded for the same numeric key and entity type with
                ' different TipoRegistro values. The pairings are Principal to KeyInputBox,
                ' Entrega to TextBoxSlot65, and Cobranca to TextBoxSlot51.
                ' OnEditAddressLinkClicked and the reset branch keep these same pairings.
                _addressOne = AppSession.Session.FieldValues.GetEnderecoService().LoadEndereco(EnderecoService.TipoEntidade.Cliente, CInt(Val(RecordKeyBox.Text)), EnderecoService.TipoRegistro.Principal)
                KeyInputBox.Text = MontaEnderecoTelas(_addressOne, String.Empty, String.Empty, False)
                _addressThree = AppSession.Session.FieldValues.GetEnderecoService().LoadEndereco(EnderecoService.TipoEntidade.Cliente, CInt(Val(RecordKeyBox.Text)), EnderecoService.TipoRegistro.Entrega)
                TextBoxSlot65.Text = MontaEnderecoTelas(_addressThree, String.Empty, String.Empty, False)
                _addressTwo = AppSession.Session.FieldValues.GetEnderecoService().LoadEndereco(EnderecoService.TipoEntidade.Cliente, CInt(Val(RecordKeyBox.Text)), EnderecoService.TipoRegistro.Cobranca)
                TextBoxSlot51.Text = MontaEnderecoTelas(_addressTwo, String.Empty, String.Empty, False)
                GetPhoneTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276868179)))
                GetNameTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276682506)))
                GetEmailTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1277119521)))
                IdBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276379048)))
                NoteBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276645214)))
                ExtraTextB.Text = CStr(rs.Value(StringResources.GetCachedString(1276837348)))
                TextBoxSlot36.Text = CStr(rs.Value(StringResources.GetCachedString(1276680353)))
                NameBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276679439)))
                GetTextCode.Text = CStr(rs.Value(StringResources.GetCachedString(1277120958)))
                TextBoxSlot37.Text = CStr(rs.Value(StringResources.GetCachedString(1277131077)))
                CheckBoxSlot35.Checked = Val(rs.Value(StringResources.GetCachedString(1276990778))) <> 0
                CodeBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276679450)))
                TextBoxSlot22.Text = CStr(rs.Value(StringResources.GetCachedString(1276838542)))
                ' Calls, by late binding, the member of Strings whose name comes from the resource
                ' string, with the column value as its single argument, and shows the result as
                ' text.
                TextBoxSlot23.Text = CStr(CompilerServices.NewLateBinding.LateGet(Nothing, GetType(Strings), StringResources.GetCachedString(1276840543), New Object() {rs.Value(StringResources.GetCachedString(1275620331))}, Nothing, Nothing, Nothing))
                SecondDatePicker.Value = rs.ValueDate(StringResources.GetCachedString(1275620343))
                ExtraTextC.Text = rs.ValueStr(StringResources.GetCachedString(1275623255))
                ZipBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276679521)))
                StateBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276679533)))
                CityBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276682164)))
                EmailBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276681375)))
                DocNumberBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276870935)))
                GetCityTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276712464)))
                GetStateTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276979125)))
                GetTextName.Text = CStr(rs.Value(StringResources.GetCachedString(1275620289)))
                GetTextAlias.Text = CStr(rs.Value(StringResources.GetCachedString(1275620307)))
                ExtraTextD.Text = CStr(rs.Value(StringResources.GetCachedString(1276958633)))
                PhoneBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276644303)))
                BirthPlaceBox.Text = CStr(rs.Value(StringResources.GetCachedString(1275620131)))
                ExtraBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276470363)))
                DocBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276684804)))
                ReferenceBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276839389)))
                KindCombo.Text = CStr(rs.Value(StringResources.GetCachedString(1276861684)))
                TypeCombo.Text = CStr(rs.Value(StringResources.GetCachedString(1275620280)))
                DocIssuerBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276680702)))
                GetNotesTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276870051)))
                GetReferenceTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276872098)))
                DateTimePickerSlot21.Value = rs.ValueDate(StringResources.GetCachedString(1276839281))
                ExtraTextE.Text = rs.ValueStr(StringResources.GetCachedString(1277122969))
                ' Unlike the neighbouring option checks, which need 1, GetCheckOptionA is checked
                ' only for a stored integer of 9.
                GetCheckOptionA.Checked = rs.ValueInteger(StringResources.GetCachedString(1277124582)) = 9
                ' The stored code is normalized through Val before LocalizaItemCombo searches the
                ' combo for it, so a blank column searches for "0".
                ComboBoxSlot18.SelectedIndex = LocalizaItemCombo(ComboBoxSlot18, CStr(Val(rs.Value(StringResources.GetCachedString(1275620194)))), True, True, -1)
                ComboBoxSlot19.SelectedIndex = LocalizaItemCombo(ComboBoxSlot19, CStr(Val(rs.Value(StringResources.GetCachedString(1275620201)))), True, True, -1)
                TextBoxSlot20.Text = CStr(rs.Value(StringResources.GetCachedString(1275620220)))
                GetTotalTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1275620174)))
                ' The check requires exactly 1. ToggleOptionalPanels is then called directly so
                ' the dependent panels match the loaded value. It receives Nothing for sender and
                ' arguments, so it must not depend on them.
                OptionalPanelsCheck.Checked = Val(rs.Value(StringResources.GetCachedString(1277122781))) = 1
                ToggleOptionalPanels(Nothing, Nothing)
                GetCheckActive.Checked = Val(rs.Value(StringResources.GetCachedString(1277122577))) = 1
                AmountBox.Text = ReportHelper.FormatTwoDecimalsMasked(CStr(rs.ValueDouble(StringResources.GetCachedString(1277122613), 9)), String.Empty)
                GetCheckOptionD.Checked = rs.ValueInteger(StringResources.GetCachedString(1275619504)) = 1
                GetCheckOptionC.Checked = rs.ValueInteger(StringResources.GetCachedString(1275619475)) = 1
                GetComboKind.SelectedIndex = LocalizaItemCombo(GetComboKind, CStr(Val(rs.Value(StringResources.GetCachedString(1277072523)))), True, True, -1)
                GetTextSearch.Text = CStr(rs.Value(StringResources.GetCachedString(1276727786)))
                ' The related grid is filled by a query made of two resource strings around the
                ' same numeric key used for the main row.
                RelatedGrid.AddSql(AppSession.GetDatabase, StringResources.GetCachedString(1275622571) & CStr(Val(RecordKeyBox.Text)) & StringResources.GetCachedString(1275622511), False, True, False)
                ' Nenhum marks a record that was found and loaded; the reset branch signals Novo
                ' instead.
                GetInfoFlag.Signal(InfoFlag.Flags.Nenhum)
            Else
                ' Reset branch: every control gets a fixed default so a key with no row starts as
                ' a blank new record.
                FilterRadioOff.Checked = True
                StartDatePicker.Value = Today
                ' 1/1/1753 is the earliest date a DateTimePicker accepts by default, and it serves
                ' here as the empty date. SecondDatePicker and DateTimePickerSlot21 get the same
                ' value below.
                IssueDatePicker.Value = #1/1/1753#
                ' FlagCheckA starts checked, while FlagCheckB and FlagCheckC start unchecked.
                FlagCheckA.Checked = True
                FlagCheckB.CheckState = CheckState.Unchecked
                FlagCheckC.CheckState = CheckState.Unchecked
                GetAddressTextBox.Text = String.Empty
                GetFilterTextBox.Text = String.Empty
                GetZipTextBox.Text = String.Empty
                GetInactiveRadioButton.Checked = True
                GetTextDescription.Text = String.Empty
                ExtraTextA.Text = String.Empty
                MotherNameBox.Text = String.Empty
                TextBoxSlot46.Text = String.Empty
                TextBoxSlot44.Text = String.Empty
                TextBoxSlot42.Text = String.Empty
                ActiveCheck.Checked = False
                GetCheckOptionB.Checked = False
                NoteBox.Text = String.Empty
                ExtraTextB.Text = String.Empty
                TextBoxSlot36.Text = String.Empty
                NameBox.Text = String.Empty
                GetTextCode.Text = String.Empty
                TextBoxSlot37.Text = String.Empty
                CheckBoxSlot35.Checked = False
                CodeBox.Text = String.Empty
                TextBoxSlot22.Text = String.Empty
                TextBoxSlot23.Text = String.Empty
                SecondDatePicker.Value = #1/1/1753#
                ExtraTextC.Text = String.Empty
                ZipBox.Text = String.Empty
                CityBox.Text = String.Empty
                GetPhoneTextBox.Text = String.Empty
                GetNameTextBox.Text = String.Empty
                GetEmailTextBox.Text = String.Empty
                IdBox.Text = String.Empty
                StateBox.Text = String.Empty
                EmailBox.Text = String.Empty
                DocNumberBox.Text = String.Empty
                GetCityTextBox.Text = String.Empty
                GetStateTextBox.Text = String.Empty
                GetTextName.Text = String.Empty
                GetTextAlias.Text = String.Empty
                ExtraTextD.Text = String.Empty
                GetNotesTextBox.Text = String.Empty
                GetReferenceTextBox.Text = String.Empty
                ' Each address is cleared with LimpaEndereco, and its display text is rebuilt from
                ' the cleared value. This ensures the boxes no longer show the previous record's
                ' addresses.
                _addressOne = LimpaEndereco()
                KeyInputBox.Text = MontaEnderecoTelas(_addressOne, String.Empty, String.Empty, False)
                _addressTwo = LimpaEndereco()
                TextBoxSlot51.Text = MontaEnderecoTelas(_addressTwo, String.Empty, String.Empty, False)
                _addressThree = LimpaEndereco()
                TextBoxSlot65.Text = MontaEnderecoTelas(_addressThree, String.Empty, String.Empty, False)
                PhoneBox.Text = String.Empty
                BirthPlaceBox.Text = String.Empty
                ExtraBox.Text = String.Empty
                DocBox.Text = String.Empty
                ReferenceBox.Text = String.Empty
                KindCombo.Text = String.Empty
                TypeCombo.Text = String.Empty
                DocIssuerBox.Text = String.Empty
                DateTimePickerSlot21.Value = #1/1/1753#
                ExtraTextE.Text = String.Empty
                GetCheckOptionA.Checked = False
                ' Index 0 is used as the default selection for both combos, and for GetComboKind
                ' further down.
                ComboBoxSlot18.SelectedIndex = 0
                ComboBoxSlot19.SelectedIndex = 0
                TextBoxSlot20.Text = String.Empty
                GetTotalTextBox.Text = String.Empty
                OptionalPanelsCheck.Checked = False
                ToggleOptionalPanels(Nothing, Nothing)
                GetCheckActive.Checked = False
                ' The amount is not left empty; ReportHelper formats a resource string so the box
                ' keeps its masked format.
                AmountBox.Text = ReportHelper.FormatTwoDecimalsMasked(StringResources.GetCachedString(1276648305), String.Empty)
                GetCheckOptionD.Checked = False
                GetCheckOptionC.Checked = False
                GetComboKind.SelectedIndex = 0
                GetTextSearch.Text = String.Empty
                RelatedGrid.ClearRows()
                GetInfoFlag.Signal(InfoFlag.Flags.Novo)
            End If
            ' These steps run after either branch. The alert icon is keyed by the same
            ' Val-converted key. The three handlers are called with their checkboxes as sender so
            ' any state tied to the tri-state values just set is refreshed.
            UpdateAttachmentState()
            FormStateHelpers.SetAlertButtonIcon(AlertButton, CInt(Val(RecordKeyBox.Text)))
            UpdateActiveCheckState(FlagCheckA, Nothing)
            UpdateEnabledCheckState(FlagCheckB, Nothing)
            UpdateOptionCheckState(FlagCheckC, Nothing)
            ExecuteGridAction(0, 0, StringResources.GetCachedString(1275610366))
            ' Releases the recordset reference once every field has been copied out of it.
            rs = Nothing
            GetInfoFlag.Disabled = False
        End If
    End Sub

    ''' <summary>
    ''' Seeds the session's address editor with every part of _addressOne and shows it modally.
    ''' Changes are copied back only when the dialog reports Confirmed. Cancelling leaves all three
    ''' addresses and their display boxes unchanged.
    ''' </summary>
    Public Sub OnEditAddressLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        AppHost.AppSession.AddressEditor.Initialize(False)
        AppHost.AppSession.AddressEditor.SetAddress(_addressOne.Rua, _addressOne.Numero, _addressOne.Complemento, _addressOne.Bairro, _addressOne.Cidade, _addressOne.CEP, _addressOne.UF, _addressOne.Pais, _addressOne.Obs, _addressOne.CodigoIBGE, StringResources.GetCachedString(1276939663))
        AppHost.AppSession.AddressEditor.ShowDialog(Me)
        If AppHost.AppSession.AddressEditor.Confirmed Then
            _addressOne.Rua = AppHost.AppSession.AddressEditor.Street
            _addressOne.Numero = AppHost.AppSession.AddressEditor.Number
            _addressOne.Complemento = AppHost.AppSession.AddressEditor.Complement
            _addressOne.Bairro = AppHost.AppSession.AddressEditor.District
            _addressOne.Cidade = AppHost.AppSession.AddressEditor.City
            _addressOne.CEP = AppHost.AppSession.AddressEditor.Cep
            _addressOne.UF = AppHost.AppSession.AddressEditor.Uf
            _addressOne.Pais = AppHost.AppSession.AddressEditor.Country
            _addressOne.Obs = AppHost.AppSession.AddressEditor.Notes
            _addressOne.CodigoIBGE = AppHost.AppSession.AddressEditor.CodigoIbge
            ' The main address display is rebuilt from the edited fields before deciding whether
            ' the other two follow it.
            KeyInputBox.Text = MontaEnderecoTelas(_addressOne, String.Empty, String.Empty, False)
            ' When GetCheckOptionC is unchecked, the Cobranca address and its box take the edited
            ' main address. GetCheckOptionD does the same below for the Entrega address.
            If Not GetCheckOptionC.Checked Then
                _addressTwo = _addressOne
                TextBoxSlot51.Text = MontaEnderecoTelas(_addressTwo, String.Empty, String.Empty, False)
            End If
            If Not GetCheckOptionD.Checked Then
                _addressThree = _addressOne
                TextBoxSlot65.Text = MontaEnderecoTelas(_addressThree, String.Empty, String.Empty, False)
            End If
        End If
        ' The session's editor reference is cleared after every click, whether or not the edit was
        ' confirmed.
        AppHost.AppSession.AddressEditor = Nothing
    End Sub

    Public Sub OnOpenMainLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        ' Runs ExecutarCMD with a resource prefix followed by the text in EmailBox. The secondary
        ' link below uses the same prefix with DocNumberBox instead.
        ExecutarCMD(StringResources.GetCachedString(1276957884) & EmailBox.Text, String.Empty, False, True)
    End Sub

    Public Sub OnOpenSecondaryLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        ExecutarCMD(StringResources.GetCachedString(1276957884) & DocNumberBox.Text, String.Empty, False, True)
    End Sub

    Private Sub RefreshNameLookup(sender As Object, e As EventArgs)
        ' Reads one field through TBLerCampoTabela, with a condition made of a resource prefix
        ' plus the number in GetAddressTextBox. Non-numeric text becomes 0 through Val. The city
        ' and state lookups below use the same pattern with other tables, fields and source boxes.
        TextBoxSlot62.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & CStr(Val(GetAddressTextBox.Text)), False)
    End Sub

    Private Sub RefreshCityLookup(sender As Object, e As EventArgs)
        ' The code comes from TextBoxSlot20, which LoadRecordData fills from the record or clears
        ' on reset.
        TextBoxSlot16.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(TextBoxSlot20.Text)), False)
    End Sub

    Private Sub RefreshStateLookup(sender As Object, e As EventArgs)
        ' Uses the same table resource as RefreshNameLookup but a different field, keyed by the
        ' number in GetPhoneTextBox.
        TextBoxSlot63.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) & CStr(Val(GetPhoneTextBox.Text)), False)
    End Sub

    Private Sub ReloadIfConfirmed(sender As Object, e As EventArgs)
        ' Reloads only when the stored setting converts through Val to exactly 1. A missing, blank
        ' or non-numeric setting gives 0 and leaves the form as it is.
        If Val(AppSession.Session.FieldValues.ReadSetting(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1275622792))) = 1 Then
            ReloadRecord()
        End If
    End Sub
End Class
