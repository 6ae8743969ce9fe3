' Builds a popup action menu for the fourth action button, then carries out the chosen entry.
' Entries are added only when their gates pass: feature flags, permission and access checks,
' whether the results grid has rows, and whether a database record exists for the reference
' number. The chosen key is matched against the same cached strings passed second to AddMenu. Most
' branches read or write the results grid by fixed column indexes and call the form's row helpers
' AddOrUpdateRow, ApplyRowRules, ReloadRows and RecalculateRows. Other branches fill fields on the
' forms held in AppHost.AppSession.vtl and vnb once ShowOrActivateForm has returned True.
Imports NORRARA.Dados
Imports NORRARA.Geral
Imports NORRARA.Visual
Imports NORRARA.Numeros
Imports NORRARA.Formatacao

Partial Public NotInheritable Class SelectionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each AddMenu call passes a caption and then a key string, and the Select Case at the end
    ''' compares the returned choice against those key strings, so a key changed in one place must
    ''' be changed in the other. A result that matches no Case does nothing.
    ''' </summary>
    Private Sub ShowActionMenu(ByVal sender As Object, ByVal e As System.EventArgs) Handles _fourthActionButton.Click
        Dim menu As New PopUpMenu
        ' ms is shared by two branches: the grid-wide value prompt and the record-number prompt,
        ' which resets it to empty before asking.
        Dim ms As String = String.Empty
        ' titleSuffix stays empty unless myo() is True and the payment mode is Receita or Despesa;
        ' any other mode leaves the base title alone.
        Dim titleSuffix As String = String.Empty
        If AppSession.Session.FeatureFlags.myo() Then
            ' Val turns empty or non-numeric complement text into 0 before CInt, so an empty box
            ' asks for the mode of 0; a number beyond Integer range makes CInt throw.
            Select Case InstallmentData.GetPaymentModeFor(CInt(Val(GetComplementTextBox().Text)))
                Case InstallmentData.PaymentMode.Receita
                    titleSuffix = StringResources.GetCachedString(1276129072)
                Case InstallmentData.PaymentMode.Despesa
                    titleSuffix = StringResources.GetCachedString(1276129124)
            End Select
        End If
        menu.Title = StringResources.GetCachedString(1276136128) & titleSuffix
        ' Computed once per click and reused by several later gates, so every record-dependent
        ' item reflects the same check. Val makes an empty reference box search for 0.
        Dim recordExists As Boolean = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1276823411) & Val(GetReferenceTextBox().Text), True, StringResources.GetCachedString(1276682617))
        ' With an empty grid none of the items in this block appear; only the flag-driven and
        ' remarks items can show.
        If GetResultsGrid().Rows > 0 Then
            menu.AddMenu(StringResources.GetCachedString(1276121241), StringResources.GetCachedString(1276121331), False, False, True, True, Nothing)
            menu.AddMenu(StringResources.GetCachedString(1276121282), StringResources.GetCachedString(1276121130), False, False, True, True, Nothing)
            menu.AddSep()
            menu.AddMenu(StringResources.GetCachedString(1276129829), StringResources.GetCachedString(1276129797), False, False, True, True, Nothing)
            menu.AddMenu(StringResources.GetCachedString(1276129819), StringResources.GetCachedString(1276129859), False, False, True, True, Nothing)
            ' The item is shown only when IsGranted(3) returns False; the handler branch tests the
            ' same condition again.
            If Not AppSession.Session.Logger.IsGranted(3) Then
                menu.AddSep()
                menu.AddMenu(StringResources.GetCachedString(1276135971), StringResources.GetCachedString(1276135946), False, False, True, True, Nothing)
            End If
            If recordExists Then
                ' Both parts must hold: vvv() at least 3 and the stored value equal to 1 after
                ' Val, so a missing or non-numeric stored value gives 0 and hides the item.
                If AppSession.Session.FeatureFlags.vvv() >= 3 AndAlso Val(AppSession.Session.FieldValues.GetStoredValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276135964))) = 1 Then
                    menu.AddSep()
                    menu.AddMenu(StringResources.GetCachedString(1276136009), StringResources.GetCachedString(1276136375), False, False, True, True, Nothing)
                End If
                menu.AddSep()
                menu.AddMenu(StringResources.GetCachedString(1276136347), StringResources.GetCachedString(1276136432), False, False, True, True, Nothing)
            End If
        End If
        ' The separator is always followed here by at least the last item of the block. Receita
        ' adds one extra item, while Despesa adds nothing.
        If AppSession.Session.FeatureFlags.myo() Then
            menu.AddSep()
            Select Case InstallmentData.GetPaymentModeFor(CInt(Val(GetComplementTextBox().Text)))
                Case InstallmentData.PaymentMode.Receita
                    menu.AddMenu(StringResources.GetCachedString(1276136390), StringResources.GetCachedString(1276128506), False, False, True, True, Nothing)
                Case InstallmentData.PaymentMode.Despesa
            End Select
            If recordExists Then
                menu.AddMenu(StringResources.GetCachedString(1276136245), StringResources.GetCachedString(1276136263), False, False, True, True, Nothing)
            End If
            menu.AddMenu(StringResources.GetCachedString(1276135585), StringResources.GetCachedString(1276135565), False, False, True, True, Nothing)
        End If
        If AppSession.Session.FeatureFlags.mym() Then
            If recordExists Then
                menu.AddSep()
                menu.AddMenu(StringResources.GetCachedString(1276135670), StringResources.GetCachedString(1276135471), False, False, True, True, Nothing)
            End If
        End If
        ' The access check runs only when the flag is True, because the If statements are nested.
        If AppSession.Session.FeatureFlags.myd(True, True) Then
            If AccessControl.CheckAccess(StringResources.GetCachedString(1276647335), StringResources.GetCachedString(1276644140), DialogMode.Normal, False, String.Empty, False) Then
                menu.AddSep()
                menu.AddMenu(StringResources.GetCachedString(1276135433), StringResources.GetCachedString(1276135530), False, False, True, True, Nothing)
            End If
        End If
        ' Shown only when the record exists and the remarks text parses above zero; for example
        ' "5" shows it, while "0", "abc" or an empty box hide it.
        If recordExists AndAlso Val(GetRemarksTextBox().Text) > 0 Then
            menu.AddSep()
            menu.AddMenu(StringResources.GetCachedString(1276135550), StringResources.GetCachedString(1276135861), False, False, True, True, Nothing)
        End If
        ' The returned value is trimmed and lowercased before comparison, so a match depends on
        ' the Case keys already being in that form.
        Select Case LCase(Trim(menu.ShowPopupMenu(FourthActionButton)))
            Case StringResources.GetCachedString(1276135861)
                ' The remarks box is cleared before the message is shown, so the box is already
                ' empty while the message is on screen.
                GetRemarksTextBox().Text = String.Empty
                MsgBox(StringResources.GetCachedString(1276135913), MsgBoxStyle.Exclamation, String.Empty)
            Case StringResources.GetCachedString(1276128506)
                GenerateReportFile()
            Case StringResources.GetCachedString(1276136263)
                ImportRowsFromDatabase()
            Case StringResources.GetCachedString(1276135471)
                Dim rows As Recordset = Nothing
                ' TBExecutaSql fills rows through its argument and returns a count; the branch
                ' runs only when the count is above zero. Every matching grid row is removed in a
                ' first pass and all records are added in a second. If removal and adding were
                ' interleaved, a later record with the same code would remove the row just added.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276135903) & Val(GetReferenceTextBox().Text) & StringResources.GetCachedString(1276139099), rows, String.Empty, True, String.Empty, False) > 0 Then
                    Do Until rows.EOF
                        Dim foundRows As Integer() = Nothing
                        If GetResultsGrid().FindRow(0, rows.ValueStr(StringResources.GetCachedString(1276139470)), foundRows, False) Then
                            ' Rows are removed from the highest index down so each removal leaves
                            ' the remaining indexes valid; for matches {2, 5}, removing 5 first
                            ' keeps row 2 in place, while removing 2 first would move the old row
                            ' 6 into index 5.
                            For Each rowIndex As Integer In foundRows.Reverse()
                                GetResultsGrid().RemoveRow(rowIndex)
                            Next
                        End If
                        rows.MoveNext()
                    Loop
                    rows.MoveFirst()
                    Do Until rows.EOF
                        ' AddOrUpdateRow returns the index of the row it added or updated. That
                        ' index is then passed to ReloadRows, narrowed to Short by CShort, which
                        ' throws above 32767, and to RecalculateRows.
                        Dim newRow As Integer = AddOrUpdateRow(rows.ValueStr(StringResources.GetCachedString(1276843739)), rows.ValueStr(StringResources.GetCachedString(1276650351)), rows.ValueStr(StringResources.GetCachedString(1276843879)), 0, rows.ValueDouble(StringResources.GetCachedString(1276900229), 9), _
                        0, 0, 0, StringResources.GetCachedString(1276139481), String.Empty, 0, False, True, String.Empty, String.Empty, 0, 0)
                        ReloadRows(CShort(newRow))
                        RecalculateRows(newRow)
                        rows.MoveNext()
                    Loop
                End If
                rows = Nothing
            Case StringResources.GetCachedString(1276135530)
                ' The fields are filled only when ShowOrActivateForm returns True. The code box
                ' gets the complement text, the mode combo is set to index 2 and apply-rates is
                ' checked. The rate is copied only when the edition combo parses to 0 and is
                ' cleared otherwise.
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vtl, False, False, True, True, StringResources.GetCachedString(1276647335), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                    AppHost.AppSession.vtl.GetCodeTextBox().Text = GetComplementTextBox().Text
                    AppHost.AppSession.vtl.GetModeComboBox().SelectedIndex = 2
                    AppHost.AppSession.vtl.GetApplyRatesCheckBox().Checked = True
                    If Val(GetEditionCombo().Text) = 0 Then
                        AppHost.AppSession.vtl.GetRateTextBox().Text = __neecc064bfab6c6950027c123().Text
                    Else
                        AppHost.AppSession.vtl.GetRateTextBox().Text = String.Empty
                    End If
                    ' AutoRedraw is switched off around the bulk ClearRows and AddItem loop and
                    ' switched back on before Refresh and RefreshAll. Each grid row passes column
                    ' 0 with columns 5 and 7, read through ValEx with a default of 0.
                    AppHost.AppSession.vtl.__n453625b3267a9c3b7ceab65c().AutoRedraw = False
                    AppHost.AppSession.vtl.__n453625b3267a9c3b7ceab65c().ClearRows()
                    For rowIndex As Integer = 0 To GetResultsGrid().Rows - 1
                        AppHost.AppSession.vtl.AddItem(GetResultsGrid().TextMatrix(rowIndex, 0), ValEx(GetResultsGrid().TextMatrix(rowIndex, 5), 0), ValEx(GetResultsGrid().TextMatrix(rowIndex, 7), 0))
                    Next
                    AppHost.AppSession.vtl.__n453625b3267a9c3b7ceab65c().AutoRedraw = True
                    AppHost.AppSession.vtl.__n453625b3267a9c3b7ceab65c().Refresh()
                    AppHost.AppSession.vtl.RefreshAll()
                End If
            Case StringResources.GetCachedString(1276136375)
                Dim code As String = String.Empty
                ' The prompt repeats for as long as Digitar returns True. A blank entry skips the
                ' lookup and asks again. The typed code is resolved in up to three tries: two
                ' field reads with different filters, then an existence check that accepts the
                ' typed code itself.
                Do While Forms.Digitar(StringResources.GetCachedString(1276138529), StringResources.GetCachedString(1276138510), code, 13, TiposDados.Inteiro, False, String.Empty)
                    Dim found As Boolean = False
                    If Trim(code) <> String.Empty Then
                        ' Single quotes are doubled before the code is concatenated into each
                        ' filter string.
                        Dim safeCode As String = Replace(code, "'", "''")
                        Dim itemCode As String = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276956474) & safeCode & StringResources.GetCachedString(1276645316), False)
                        If itemCode = String.Empty Then itemCode = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276826823) & safeCode & StringResources.GetCachedString(1276645316), False)
                        If itemCode = String.Empty Then
                            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & safeCode & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                                itemCode = code
                            End If
                        End If

                        Dim isComplete As Boolean = False
                        Dim foundIndex As Integer = 0
                        If Trim(itemCode) <> String.Empty Then
                            ' The scan does not stop at the first match, so when the item code
                            ' appears in several rows, found, isComplete and foundIndex all
                            ' describe the last matching row. A row counts as complete when column
                            ' 37 is at least column 33.
                            For rowIndex As Integer = 0 To GetResultsGrid().Rows - 1
                                If GetResultsGrid().TextMatrix(rowIndex, 0) = itemCode Then
                                    found = True
                                    If ValEx(GetResultsGrid().TextMatrix(rowIndex, 37), 0) >= ValEx(GetResultsGrid().TextMatrix(rowIndex, 33), 0) Then
                                        isComplete = True
                                    Else
                                        isComplete = False
                                    End If
                                    foundIndex = rowIndex
                                End If
                            Next
                        End If

                        If found Then
                            If isComplete Then
                                MsgBox(StringResources.GetCachedString(1276139327) & itemCode & StringResources.GetCachedString(1276139293), MsgBoxStyle.Exclamation, String.Empty)
                            Else
                                ' Column 37 goes up by one and is then capped at column 33. For
                                ' example, 4.5 against 5 becomes 5.5 and is set back to 5. The
                                ' message then shows the new column 37 value for the item.
                                GetResultsGrid().TextMatrix(foundIndex, 37) = ValEx(GetResultsGrid().TextMatrix(foundIndex, 37), 0) + 1
                                If ValEx(GetResultsGrid().TextMatrix(foundIndex, 37), 0) > ValEx(GetResultsGrid().TextMatrix(foundIndex, 33), 0) Then GetResultsGrid().TextMatrix(foundIndex, 37) = ValEx(GetResultsGrid().TextMatrix(foundIndex, 33), 0)
                                MsgBox(StringResources.GetCachedString(1276139385) & ReportHelper.FormatUnitCell(ValEx(GetResultsGrid().TextMatrix(foundIndex, 37), 0), False, True) & StringResources.GetCachedString(1276139352) & itemCode & StringResources.GetCachedString(1276138676), MsgBoxStyle.Information, String.Empty)
                            End If
                        Else
                            ' Reached when the typed code resolved to no item code, or when the
                            ' item code is in no grid row.
                            MsgBox(StringResources.GetCachedString(1276138685), MsgBoxStyle.Exclamation, String.Empty)
                        End If
                    End If
                Loop
            Case StringResources.GetCachedString(1276135820)
                SendRecordsToServer()
            Case StringResources.GetCachedString(1276135946)
                ' The same IsGranted(3) gate as the menu item is checked again before asking for the
                ' value.
                If Not AppSession.Session.Logger.IsGranted(3) AndAlso Forms.Digitar(StringResources.GetCachedString(1276135971), StringResources.GetCachedString(1276138778), ms, 10, 2, False, String.Empty) Then
                    For rowIndex As Integer = 0 To GetResultsGrid().Rows - 1
                        ' Every row gets the same column 11 value: the typed text is parsed,
                        ' passed through FormatTwoDecimalsMasked and parsed back with ValEx, so
                        ' the value stored is whatever that formatting leaves.
                        GetResultsGrid().SetValue(rowIndex, 11, ValEx(ReportHelper.FormatTwoDecimalsMasked(ValEx(ms, 0), String.Empty), 0))
                    Next
                End If
            Case StringResources.GetCachedString(1276121331)
                ' The four grid items map by menu position to Primary, Tertiary, Secondary and
                ' Quaternary, in that order.
                RunSelectionAction(ActionKind.Primary)
            Case StringResources.GetCachedString(1276121130)
                RunSelectionAction(ActionKind.Tertiary)
            Case StringResources.GetCachedString(1276129797)
                RunSelectionAction(ActionKind.Secondary)
            Case StringResources.GetCachedString(1276129859)
                RunSelectionAction(ActionKind.Quaternary)
            Case StringResources.GetCachedString(1276136432)
                Dim canCreate As Boolean = True
                Dim amount As Double = ValEx(GetCodeTextBox2().Text, 0)
                ' Looks for an existing entry that matches the complement number, the amount and
                ' the reference number, using the database's CarLike pattern character around
                ' parts of the filter. Val turns an empty result into 0.
                Dim existingId As Integer = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276704147), StringResources.GetCachedString(1277005198) & Val(GetComplementTextBox().Text) & StringResources.GetCachedString(1276138157) & ValExStr(amount, True) & StringResources.GetCachedString(1276138115) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276138143) & Val(GetReferenceTextBox().Text) & StringResources.GetCachedString(1276644595) & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276645316), False)))
                ' An existing entry shows a warning but leaves canCreate True, so the form still
                ' opens with that id. With no existing entry, an amount of 0 or less blocks the
                ' form. For example, id 12 warns and then opens id 12, while id 0 with amount 0
                ' only warns.
                If existingId > 0 Then
                    MsgBox(StringResources.GetCachedString(1276138217), MsgBoxStyle.Exclamation, String.Empty)
                Else
                    If amount <= 0 Then
                        MsgBox(StringResources.GetCachedString(1276138417), MsgBoxStyle.Exclamation, String.Empty)
                        canCreate = False
                    End If
                End If
                If canCreate Then
                    If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vnb, False, False, True, True, String.Empty, DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                        If existingId > 0 Then
                            AppHost.AppSession.vnb.__nbc76e1893d79bb92b69b0e09().Text = existingId
                        Else
                            ' The fields below are filled after PerformClick runs, so anything
                            ' that click sets in them is replaced by these values.
                            AppHost.AppSession.vnb.__nf81c79053b3ad676651500d4().PerformClick()
                            AppHost.AppSession.vnb.__nb1c46cc6a8b6123bd4dcbed4().Text = StringResources.GetCachedString(1276138490) & Val(GetReferenceTextBox().Text) & StringResources.GetCachedString(1277069867) & GetEndDatePicker().Value
                            AppHost.AppSession.vnb.__nbe5b854ea1c01493c9383e50().Text = GetComplementTextBox().Text
                            AppHost.AppSession.vnb.__n5664952d1ee0dfa49235d96f().Text = String.Empty
                            ' The amount is written with two decimals, and the combo is set to
                            ' index 1 on every new entry.
                            AppHost.AppSession.vnb.__n61260c17810e02f6e69f7059().Text = Formata_Numeros(amount, 2, False, String.Empty)
                            AppHost.AppSession.vnb.__n3d97c4ca31fa96f65e6d736c().SelectedIndex = 1
                            AppHost.AppSession.vnb.__n9f2a43607ff01dbd28f58281().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276138440), False)
                            MsgBox(StringResources.GetCachedString(1276138275), MsgBoxStyle.Information, String.Empty)
                        End If
                    End If
                End If
            Case StringResources.GetCachedString(1276135565)
                Dim accountRows As Recordset = Nothing
                ms = String.Empty
                ' ms is cleared before the loop and after each non-blank entry, so each prompt
                ' starts empty. The loop ends when Digitar returns False.
                Do While Forms.Digitar(StringResources.GetCachedString(1277010376), StringResources.GetCachedString(1277010238), ms, 13, TiposDados.Inteiro, False, String.Empty)
                    If Trim(ms) <> String.Empty Then
                        Dim accountId As Integer = CInt(Val(GetComplementTextBox().Text))
                        ' The account id comes from the complement box and is 0 when the box is
                        ' empty or non-numeric.
                        Dim recordId As Integer = InstallmentData.SelectRecordId(Trim(ms), False, String.Empty, accountId)
                        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277018317) & recordId, accountRows, String.Empty, True, String.Empty, False) > 0 Then
                            ' An empty or zero complement box is filled from the found record, so
                            ' later entries in the same loop are looked up with that account.
                            If Val(GetComplementTextBox().Text) = 0 Then
                                GetComplementTextBox().Text = Val(accountRows.Value(StringResources.GetCachedString(1276685264)))
                            End If
                            Dim itemRows As Recordset = Nothing
                            ' When item rows are found, the first item is added with the fifth
                            ' argument set to 1 and then passed through ApplyRowRules. Column 25
                            ' receives the record id only when column 24 equals 1, and
                            ' RecalculateRows then runs over the grid.
                            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276138334) & recordId & StringResources.GetCachedString(1276137498), itemRows, String.Empty, True, String.Empty, False) > 0 Then
                                Dim newRow As Integer = AddOrUpdateRow(CStr(itemRows.Value(StringResources.GetCachedString(1276684478))), CStr(itemRows.Value(StringResources.GetCachedString(1276650351))), CStr(itemRows.Value(StringResources.GetCachedString(1276843879))), 0, 1, 0, 0, 0, String.Empty, String.Empty, 0, True, False, String.Empty, String.Empty, 0, 0)
                                ApplyRowRules(newRow, 0, False)
                                If Val(GetResultsGrid().TextMatrix(newRow, 24)) = 1 Then GetResultsGrid().TextMatrix(newRow, 25) = recordId
                                RecalculateRows()
                            Else
                                ' The fallback dialog loop ends when the dialog is cancelled, when
                                ' the chosen value returns no rows, or after an allowed item is
                                ' added. A looked-up value other than 80 shows a warning and
                                ' reopens the dialog.
                                MsgBox(StringResources.GetCachedString(1276137544), MsgBoxStyle.Exclamation, String.Empty)
                                Dim selected As ItemText
                                Do
                                    ' A fresh ItemText is created on each pass so the previous
                                    ' selection is not carried into the next dialog.
                                    selected = New ItemText(String.Empty, String.Empty, String.Empty)
                                    If Not FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), selected, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then Exit Do
                                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277075989) & selected.Text & StringResources.GetCachedString(1276645316), itemRows, String.Empty, True, String.Empty, False) > 0 Then
                                        Dim isAllowed As Boolean = False
                                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277076386), StringResources.GetCachedString(1276684513), StringResources.GetCachedString(1276644309) & Val(itemRows.Value(StringResources.GetCachedString(1276685207))), False)) = 80 Then isAllowed = True
                                        If isAllowed Then
                                            Dim addedRow As Integer = AddOrUpdateRow(CStr(itemRows.Value(StringResources.GetCachedString(1276644844))), CStr(itemRows.Value(StringResources.GetCachedString(1276650351))), CStr(itemRows.Value(StringResources.GetCachedString(1276843879))), 0, 1, 0, 0, 0, String.Empty, String.Empty, 0, True, False, String.Empty, String.Empty, 0, 0)
                                            ApplyRowRules(addedRow, 0, False)
                                            If Val(GetResultsGrid().TextMatrix(addedRow, 24)) = 1 Then GetResultsGrid().TextMatrix(addedRow, 25) = recordId
                                            RecalculateRows()
                                            Exit Do
                                        Else
                                            MsgBox(StringResources.GetCachedString(1276137785), MsgBoxStyle.Exclamation, String.Empty)
                                        End If
                                    Else : Exit Do
                                    End If
                                Loop
                                selected = Nothing
                            End If
                            itemRows = Nothing
                        Else
                            ' The middle string is added only when the complement box parses to a
                            ' non-zero number.
                            MsgBox(StringResources.GetCachedString(1277076381) & If(Val(GetComplementTextBox().Text) = 0, String.Empty, StringResources.GetCachedString(1277076283)) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                        End If
                        accountRows = Nothing
                        ms = String.Empty
                    End If
                Loop
        End Select
        menu = Nothing
    End Sub

End Class
