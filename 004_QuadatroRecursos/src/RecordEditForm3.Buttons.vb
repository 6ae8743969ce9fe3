' Event handlers for a record-edit form: a lookup search, filling the period box from the numeric
' code, cleanup on closing, and a guarded delete. Controls are read and written through
' getter/setter pairs, so a handler that hands a control to a helper stores it back afterward. The
' delete runs in a fixed order: an access check, a blocking existence check, a rights check, the
' main deletion, and then cleanup deletions that run only if the main one succeeded.
Imports cmn = NORRARA.Geral
Imports num = NORRARA.Numeros
Imports frm = NORRARA.Visual.Forms

Partial Public NotInheritable Class RecordEditForm3
    Inherits Form

    Private Sub OnSearchClick(sender As Object, e As EventArgs)
        ' The box is passed to the dialog as Object and then written back through its setter, cast
        ' to TextBox.
        Dim lookupBox As Object = GetBranchNameBox()
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643831), lookupBox,
                                          StringResources.GetCachedString(1276526326) & Val(GetCodeTextBox().Text),
                                          String.Empty, AddressSearchForm.FieldSlot.DesativadoGrayed, String.Empty)
        SetBranchNameBox(CType(lookupBox, NORRARA.Visual.TextBox))
    End Sub

    Private Sub OnConvertClick(sender As Object, e As EventArgs)
        ' CInt(Val(...)) turns empty or non-numeric code text into 0 before the next code is
        ' computed.
        GetPeriodTextBox().Text = BillingCalculator.GetNextAvailableCode(CInt(Val(GetCodeTextBox().Text)))
    End Sub

    Private Sub HandleFormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The timers on the product code box and the field name box are stopped before the form
        ' closes.
        GetProductCodeBox().DesativaTimer()
        GetFieldNameBox().DesativaTimer()
        Dim tabs As TabControl = GetMainTabControl()
        ' The current tab selection is saved through the helper, and the control is stored back
        ' through its setter.
        FormStateHelpers.SaveSelectedTab(tabs)
        SetMainTabControl(tabs)
    End Sub

    Private Sub OnSaveClick(sender As Object, e As EventArgs) Handles _deleteButton.Click
        ' Nothing below runs unless the access check returns True.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643613), StringResources.GetCachedString(1276644140), DialogMode.Incompleto, True, String.Empty, False) Then
            ' If a matching record exists in this table for the same field number and product
            ' code, a warning is shown and the delete stops. Single quotes in the code are doubled
            ' before the code is joined into the criteria.
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276170634) & num.ValExStr(GetFieldNameBox().Text, True) & StringResources.GetCachedString(1276526288) & GetProductCodeBox().Text.Replace("'", "''") & StringResources.GetCachedString(1276526127) & 1, True, StringResources.GetCachedString(1276682617)) Then cmn.MsgBox(StringResources.GetCachedString(1276526103), MsgBoxStyle.Exclamation, String.Empty) : Exit Sub
            ' The rights value is read from a table field and converted with Val and CInt. When
            ' CanDelete is false, the form switches to tab index 4, shows info, focuses the total
            ' box and stops.
            If Not AccessControl.GetRecordRights(CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276823411) & num.ValExStr(GetFieldNameBox().Text, True) & StringResources.GetCachedString(1276871736) & GetProductCodeBox().Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)))).CanDelete Then
                GetMainTabControl().SelectedIndex = 4
                AccessControl.ShowInfo(String.Empty)
                Dim focusControl As Control = GetTotalTextBox()
                frm.Foco(focusControl, True, True)
                SetTotalTextBox(CType(focusControl, NORRARA.Visual.TextBox))
                Exit Sub
            End If

            ' The form stays disabled during the deletions and is enabled again after the result
            ' is known.
            Me.Enabled = False
            Dim deleteError As String = String.Empty
            ' IsExportOn is passed in negated, and it is reset to False afterward whatever the
            ' result.
            Dim deletedAll As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276708845), StringResources.GetCachedString(1276823411) & num.ValExStr(GetFieldNameBox().Text, True) & StringResources.GetCachedString(1276871736) & GetProductCodeBox().Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), Not IsExportOn, True, False, StringResources.GetCachedString(1276526526) & num.ValExStr(GetFieldNameBox().Text, True) & StringResources.GetCachedString(1276526578) & GetProductCodeBox().Text & StringResources.GetCachedString(1276526528), String.Empty, deleteError)
            If deletedAll Then
                ' deleteError is cleared before each cleanup deletion, and the cleanup results are
                ' not checked.
                deleteError = String.Empty
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276170634) & num.ValExStr(GetFieldNameBox().Text, True) & StringResources.GetCachedString(1276526288) & GetProductCodeBox().Text.Replace("'", "''") & StringResources.GetCachedString(1276506537) & 1, False, True, True, StringResources.GetCachedString(1276647978), String.Empty, deleteError)
                deleteError = String.Empty
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276707326), StringResources.GetCachedString(1276823411) & num.ValExStr(GetFieldNameBox().Text, True) & StringResources.GetCachedString(1277079172) & GetProductCodeBox().Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, deleteError)
                deleteError = String.Empty
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276170634) & num.ValExStr(GetFieldNameBox().Text, True) & StringResources.GetCachedString(1276526288) & GetProductCodeBox().Text.Replace("'", "''") & StringResources.GetCachedString(1276506537) & 14, False, True, True, StringResources.GetCachedString(1276647978), String.Empty, deleteError)
            End If
            ' Only the main deletion's result decides the edit state and the flag.
            UpdateEditState(deletedAll)
            IsExportOn = False
            Me.Enabled = True
            ' Success shows ExitoOk. On failure, Cancelar is shown if the flag is gray, otherwise
            ' Info.
            GetInfoFlag().Signal(If(deletedAll, NORRARA.Visual.InfoFlag.Flags.ExitoOk, If(GetInfoFlag().IsGray, NORRARA.Visual.InfoFlag.Flags.Cancelar, NORRARA.Visual.InfoFlag.Flags.Info)))
        End If
    End Sub

End Class
