' Handlers for the form's edit mode, grid helpers and record deletion. The checked state of
' GetOnlyOpenCheckBox drives the rest: ApplyEditMode reads it to set which inputs and grid columns
' are read-only, FillGridColumn refuses to run while it is unchecked, and totals are recomputed
' only while it is checked. Lookup and tab handlers fetch a control through a getter, pass it to a
' FormStateHelpers routine and store it back through the matching setter. SaveBaseRecords takes a
' key made of the text in GetVisualTextBox04 and the numbers in GetVisualTextBox05 and
' GetVisualTextBox01, and deletes matching rows across several tables in a fixed order.
Imports NORRARA
Imports NORRARA.Geral
Imports NORRARA.Formatacao
Imports NORRARA.Visual
Imports NORRARA.Visual.Forms
Imports NORRARA.Dados
Imports NORRARA.Numeros

Partial Public NotInheritable Class ItemSelectionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing unless the cancel button is enabled. When the box is unchecked, setting it True
    ''' and then False leaves it unchecked but changes its value twice, so any CheckedChanged
    ''' handlers run twice; when it is already checked, only the totals are recalculated.
    ''' </summary>
    Private Sub ToggleAndRefresh(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If GetCancelButton().Enabled Then
            If Not GetOnlyOpenCheckBox().Checked Then
                GetOnlyOpenCheckBox().Checked = True
                GetOnlyOpenCheckBox().Checked = False
            Else
                RecalculateTotals()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills grid column 10 in one of two ways, chosen by the answer to the first question. The
    ''' loop repeats until rateText is non-empty, and it exits early whenever Digitar returns False.
    ''' </summary>
    Private Sub FillGridColumn(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Column 10 may only be filled in edit mode, so an unchecked box shows a warning and
        ' nothing changes.
        If Not GetOnlyOpenCheckBox().Checked Then
            Geral.MsgBox(StringResources.GetCachedString(1277109475), MsgBoxStyle.Exclamation, String.Empty)
            Return
        End If
        Dim useBase As Boolean = MsgBox_Pergunta(StringResources.GetCachedString(1277109307), MsgBoxStyle.OkOnly, String.Empty)
        Dim rateText As String = String.Empty
        Do While rateText = String.Empty
            If useBase Then
                ' Base path: accepts up to 10 numeric characters, blanks column 10 in every row,
                ' then writes a derived value into the filter input. For example, amount "100",
                ' notes "50" and rate "10" give CalculaBasePercentual(150, 10), which is formatted
                ' with 4 decimals.
                If Not Digitar(StringResources.GetCachedString(1277109679), StringResources.GetCachedString(1277109641), rateText, 10, TiposDados.Numerico, False, String.Empty) Then Exit Do
                ' The form is disabled and shows the wait cursor while rows are rewritten.
                ' Forms.Cursor(Nothing, Nothing) then restores the cursor.
                Enabled = False
                Dim waitCursor As System.Windows.Forms.Cursor = Cursors.WaitCursor
                Forms.Cursor(waitCursor, Nothing)
                Dim row As Integer
                For row = 0 To GetGrid01().Rows - 1
                    GetGrid01().SetValue(row, 10, String.Empty)
                Next
                Enabled = True
                Forms.Cursor(Nothing, Nothing)
                ' Blanking first ensures the text really changes, even when the new formatted
                ' value equals the old one.
                GetFilterInput().Text = String.Empty
                GetFilterInput().Text = Formata_Numeros(CalculaBasePercentual(ValEx(GetAmountInput().Text, TiposNumerosValEx.Padrao) + ValEx(GetNotesInput().Text, TiposNumerosValEx.Padrao), ValEx(rateText, TiposNumerosValEx.Padrao)), 4, False, String.Empty)
            Else
                ' The filter input is cleared because the percentage path writes the rate into the
                ' rows instead.
                GetFilterInput().Text = String.Empty
                ' Percentage path: accepts up to 6 numeric characters. Values outside 0 to 100 are
                ' rejected: for example, 120 shows a warning, and rateText is reset so the loop
                ' prompts again, while 15 writes 15 into column 10 of every row and ends the loop.
                If Not Digitar(StringResources.GetCachedString(1277109714), StringResources.GetCachedString(1277109543), rateText, 6, TiposDados.Numerico, False, String.Empty) Then Exit Do
                If ValEx(rateText, TiposNumerosValEx.Padrao) > 100 Or ValEx(rateText, TiposNumerosValEx.Padrao) < 0 Then
                    Geral.MsgBox(StringResources.GetCachedString(1277109625), MsgBoxStyle.Exclamation, String.Empty)
                    rateText = String.Empty
                Else
                    Enabled = False
                    Dim waitCursor As System.Windows.Forms.Cursor = Cursors.WaitCursor
                    Forms.Cursor(waitCursor, Nothing)
                    Dim row As Integer
                    For row = 0 To GetGrid01().Rows - 1
                        GetGrid01().SetValue(row, 10, ValEx(rateText, TiposNumerosValEx.Padrao))
                    Next
                    Enabled = True
                    Forms.Cursor(Nothing, Nothing)
                End If
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Passes the first text box to AppendLookupValue and stores the result back through its
    ''' setter, so the form holds whatever control the helper leaves.
    ''' </summary>
    Private Sub ProcessFirstTextBox(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim box As System.Windows.Forms.TextBox = GetFirstTextBox()
        FormStateHelpers.AppendLookupValue(box, False, True)
        SetFirstTextBox(box)
    End Sub

    ''' <summary>
    ''' Same pattern as ProcessFirstTextBox, applied to the second text box.
    ''' </summary>
    Private Sub ProcessSecondTextBox(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim box As System.Windows.Forms.TextBox = GetSecondTextBox()
        FormStateHelpers.AppendLookupValue(box, False, True)
        SetSecondTextBox(box)
    End Sub

    ''' <summary>
    ''' Opens the lookup dialog for the code input, which is passed as Object and cast back to
    ''' NORRARA.Visual.TextBox before being stored. The code-changed logic runs only when the lookup
    ''' reports a match, with the clear button given as sender.
    ''' </summary>
    Private Sub OnSaveRequested(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim listName As String = StringResources.GetCachedString(1276646528)
        Dim codeBox As Object = GetCodeInput()
        Dim found As Boolean = FormStateHelpers.ShowLookupDialog(listName, codeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
        SetCodeInput(CType(codeBox, NORRARA.Visual.TextBox))
        If found Then
            OnCodeChanged(GetClearButton(), New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Runs on every close, including cancelled ones, so the selected tab is remembered whenever
    ''' closing starts.
    ''' </summary>
    Private Sub OnFormClosingCleanup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim tabs As System.Windows.Forms.TabControl = GetMainTabControl()
        FormStateHelpers.SaveSelectedTab(tabs)
        SetMainTabControl(tabs)
    End Sub

    ''' <summary>
    ''' Rebuilds the result grid from scratch, with redraw held off until all rows exist.
    ''' </summary>
    Private Sub GenerateRows(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetResultGrid().AutoRedraw = False
        GetResultGrid().ClearRows()
        GetButtonsGroup().Visible = True
        ' The row count comes from the combo text through Val. Non-numeric text gives 0, so no
        ' rows are added, and CInt rounds, so "3.7" gives 4 rows.
        Dim rowCount As Integer = CInt(Val(GetTypeCombo().Text))
        For index As Integer = 1 To rowCount
            Dim row As Integer = GetResultGrid().AddRow
            ' A blank name puts the same cached text in every row. Otherwise each row gets the
            ' trimmed name, a separator and the row number padded by ImpZeros, so rows are
            ' numbered from 1.
            If Trim(GetNameInput().Text) = String.Empty Then
                GetResultGrid().SetValue(row, 4, StringResources.GetCachedString(1276864486))
            Else
                GetResultGrid().SetValue(row, 4, Trim(GetNameInput().Text) & StringResources.GetCachedString(1276644857) & ImpZeros(CStr(index), 2, False, True, False))
            End If
        Next
        ' Totals are recomputed only when the combo is both visible and enabled.
        If GetTypeCombo().Visible And GetTypeCombo().Enabled Then
            RecalculateTotals()
        End If
        GetResultGrid().AutoRedraw = True
    End Sub

    Private Sub ApplyEditMode(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Saves the checkbox state under this form's name each time the mode is applied.
        AppSession.Session.Logger.SaveSetting(Me.Name, StringResources.GetCachedString(1277156086), CStr(GetOnlyOpenCheckBox().Checked), True, False)
        Dim isChecked As Boolean
        ' The earlier AutoRedraw value is restored at the end rather than forced to True, so a
        ' caller that had already suspended redraw keeps it suspended.
        Dim redraw As Boolean = GetGrid01().AutoRedraw
        GetGrid01().AutoRedraw = False
        isChecked = GetOnlyOpenCheckBox().Checked
        Dim fieldColor As Color
        ' Editable fields copy their colour from another control: GetTextBox05's colour when
        ' checked, the code input's colour otherwise.
        If isChecked Then
            fieldColor = GetTextBox05().BackColor
        Else
            fieldColor = GetCodeInput().BackColor
        End If
        ' The two dependent checkboxes are usable only when the main box is checked; unchecking
        ' also clears them, so no stale state remains.
        GetExactMatchCheckBox().Enabled = isChecked
        GetInactiveCheckBox().Enabled = isChecked
        If Not isChecked Then
            GetExactMatchCheckBox().Checked = False
            GetInactiveCheckBox().Checked = False
        End If
        ' When checked, these nine inputs all become read-only and take the same colour.
        GetExtraInputOne().ReadOnly = isChecked
        GetAmountInput().ReadOnly = isChecked
        GetNotesInput().ReadOnly = isChecked
        GetTotalInput().ReadOnly = isChecked
        GetExtraInputTwo().ReadOnly = isChecked
        GetExtraInputFour().ReadOnly = isChecked
        GetExtraInputThree().ReadOnly = isChecked
        GetExtraInputFive().ReadOnly = isChecked
        GetExtraInputSix().ReadOnly = isChecked
        GetExtraInputOne().BackColor = fieldColor
        GetAmountInput().BackColor = fieldColor
        GetNotesInput().BackColor = fieldColor
        GetTotalInput().BackColor = fieldColor
        GetExtraInputTwo().BackColor = fieldColor
        GetExtraInputFour().BackColor = fieldColor
        GetExtraInputThree().BackColor = fieldColor
        GetExtraInputFive().BackColor = fieldColor
        GetExtraInputSix().BackColor = fieldColor
        ' Each listed grid column's read-only flag follows the checkbox, except columns 19 and 30,
        ' which are always writable.
        GetGrid01().ColReadOnly(17) = isChecked
        GetGrid01().ColReadOnly(29) = isChecked
        GetGrid01().ColReadOnly(27) = isChecked
        GetGrid01().ColReadOnly(18) = isChecked
        GetGrid01().ColReadOnly(20) = isChecked
        GetGrid01().ColReadOnly(19) = False
        GetGrid01().ColReadOnly(25) = isChecked
        GetGrid01().ColReadOnly(22) = isChecked
        GetGrid01().ColReadOnly(26) = isChecked
        GetGrid01().ColReadOnly(24) = isChecked
        GetGrid01().ColReadOnly(23) = isChecked
        GetGrid01().ColReadOnly(28) = isChecked
        GetGrid01().ColReadOnly(31) = isChecked
        GetGrid01().ColReadOnly(30) = False
        GetGrid01().ColReadOnly(32) = isChecked
        GetGrid01().ColReadOnly(33) = isChecked
        GetGrid01().ColReadOnly(34) = isChecked
        GetGrid01().ColReadOnly(36) = isChecked
        GetGrid01().ColReadOnly(35) = isChecked
        GetGrid01().ColReadOnly(38) = isChecked
        GetGrid01().ColReadOnly(37) = isChecked
        GetGrid01().ColReadOnly(21) = isChecked
        GetGrid01().ColReadOnly(9) = isChecked
        GetGrid01().AutoRedraw = redraw
        ' The grid is recalculated before the totals, so the totals use the updated rows.
        If GetOnlyOpenCheckBox().Checked Then
            RecalculateGrid()
            RecalculateTotals()
        End If
        ' Search is available only while the box is checked.
        GetSearchButton().Enabled = GetOnlyOpenCheckBox().Checked
    End Sub

    Private Sub OnConfirmClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveBaseRecords(False)
    End Sub

    ''' <summary>
    ''' Doubles every single quote so text can sit inside a quoted literal, for example O'Neil
    ''' becomes O''Neil. Numeric parts of the key go through CStr(Val(...)) instead, so non-numeric
    ''' text becomes "0".
    ''' </summary>
    Private Shared Function EscapeSqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Returns True only when access is granted, no blocking record exists, and the first delete
    ''' succeeds or is skipped because silent is True. Every query uses the same key: the text in
    ''' GetVisualTextBox04 and the numbers in GetVisualTextBox05 and GetVisualTextBox01.
    ''' </summary>
    Private Function SaveBaseRecords(ByVal silent As Boolean) As Boolean
        SaveBaseRecords = False
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646449), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            ' A matching record here blocks the whole operation: a warning is shown, nothing is
            ' deleted and the result stays False.
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276753414), StringResources.GetCachedString(1276870961) & EscapeSqlText(GetVisualTextBox04().Text) & StringResources.GetCachedString(1276870915) & CStr(Val(GetVisualTextBox05().Text)) & StringResources.GetCachedString(1277052218) & CStr(Val(GetVisualTextBox01().Text)), True, StringResources.GetCachedString(1276682617)) Then
                Geral.MsgBox(StringResources.GetCachedString(1277156037), MsgBoxStyle.Exclamation, String.Empty)
            Else
                Enabled = False
                Dim ok As Boolean = False
                ' In silent mode the first delete is skipped and treated as successful, so the
                ' remaining cleanup still runs.
                If silent Then
                    ok = True
                Else
                    ok = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276823411) & CStr(Val(GetVisualTextBox05().Text)) & StringResources.GetCachedString(1276871736) & EscapeSqlText(GetVisualTextBox04().Text) & StringResources.GetCachedString(1276645067) & CStr(Val(GetVisualTextBox01().Text)), True, True, False, StringResources.GetCachedString(1277155961) & CStr(Val(GetVisualTextBox05().Text)) & StringResources.GetCachedString(1277156258) & GetVisualTextBox04().Text & StringResources.GetCachedString(1277156272) & CStr(Val(GetVisualTextBox01().Text)) & StringResources.GetCachedString(1277156229), String.Empty, String.Empty)
                End If
                If ok Then
                    ' Level entries are processed first. The query then fetches the related rows,
                    ' their table is cleared, and each fetched row that resolves to an existing
                    ' reference has its totals reprocessed.
                    AccountingRules.ProcessLevelEntries(GetVisualTextBox04().Text, CInt(Val(GetVisualTextBox05().Text)), CInt(Val(GetVisualTextBox01().Text)), True)
                    Dim records As Recordset
                    records = Nothing
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277156243) & CStr(Val(GetVisualTextBox05().Text)) & StringResources.GetCachedString(1276871736) & EscapeSqlText(GetVisualTextBox04().Text) & StringResources.GetCachedString(1276645067) & CStr(Val(GetVisualTextBox01().Text)), records, String.Empty, True, String.Empty, False) > 0 Then
                        AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276746470), StringResources.GetCachedString(1276823411) & CStr(Val(GetVisualTextBox05().Text)) & StringResources.GetCachedString(1276871736) & EscapeSqlText(GetVisualTextBox04().Text) & StringResources.GetCachedString(1276645067) & CStr(Val(GetVisualTextBox01().Text)), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                        Dim recordRef As PriceRecalculator.RecordReference
                        ' This loop is reached only when the query returned rows, so records is
                        ' set here.
                        Do While Not records.EOF
                            recordRef = PriceRecalculator.ResolveRecord(records.ValueStr(StringResources.GetCachedString(1277156304)), records.ValueStr(StringResources.GetCachedString(1277156317)), records.ValueInteger(StringResources.GetCachedString(1277156143)), records.ValueStr(StringResources.GetCachedString(1277156158)))
                            If recordRef.Exists() Then
                                PriceRecalculator.ProcessRecordTotals(recordRef.Id, recordRef.Code, recordRef.Level, True)
                            End If
                            recordRef = Nothing
                            records.MoveNext()
                        Loop
                    End If
                    records = Nothing
                    Dim suppliers As Recordset
                    suppliers = Nothing
                    ' Supplier rows are deleted only when silent is False, but the codes are
                    ' gathered either way. Only rows whose integer field is 0 are kept, and
                    ' ValidateCodes is called even when none qualify.
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277156105) & CStr(Val(GetVisualTextBox05().Text)) & StringResources.GetCachedString(1276871736) & EscapeSqlText(GetVisualTextBox04().Text) & StringResources.GetCachedString(1276645067) & CStr(Val(GetVisualTextBox01().Text)), suppliers, String.Empty, True, String.Empty, False) > 0 Then
                        If Not silent Then
                            AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276747440), StringResources.GetCachedString(1276823411) & CStr(Val(GetVisualTextBox05().Text)) & StringResources.GetCachedString(1276871736) & EscapeSqlText(GetVisualTextBox04().Text) & StringResources.GetCachedString(1276645067) & CStr(Val(GetVisualTextBox01().Text)), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                        End If
                        Dim codes As New List(Of String)
                        Do While Not suppliers.EOF
                            If suppliers.ValueInteger(StringResources.GetCachedString(1277086658)) = 0 Then
                                codes.Add(suppliers.ValueStr(StringResources.GetCachedString(1276978317)))
                            End If
                            suppliers.MoveNext()
                        Loop
                        PriceRecalculator.ValidateCodes(codes.ToArray, 0, Nothing)
                        codes = Nothing
                    End If
                    suppliers = Nothing
                    ' The cascade continues through further tables. The AccountingRules calls take
                    ' the text key trimmed and upper-cased, while the query strings use the
                    ' escaped raw text.
                    AccountingRules.DeleteRecordByKey(StringResources.GetCachedString(1277015593) & CStr(4) & StringResources.GetCachedString(1277015612) & CStr(Val(GetVisualTextBox05().Text)) & StringResources.GetCachedString(1277127831) & EscapeSqlText(GetVisualTextBox04().Text) & StringResources.GetCachedString(1276645067) & CStr(Val(GetVisualTextBox01().Text)), False)
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276754625), StringResources.GetCachedString(1277155493) & CStr(Val(GetVisualTextBox05().Text)) & StringResources.GetCachedString(1277052218) & CStr(Val(GetVisualTextBox01().Text)) & StringResources.GetCachedString(1277125495) & EscapeSqlText(GetVisualTextBox04().Text) & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                    AccountingRules.RemoveRecordEntries(CInt(Val(GetVisualTextBox05().Text)), UCase(Trim(GetVisualTextBox04().Text)), CInt(Val(GetVisualTextBox01().Text)), False)
                    AccountingRules.DeleteRecords(CInt(Val(GetVisualTextBox05().Text)), UCase(Trim(GetVisualTextBox04().Text)), CInt(Val(GetVisualTextBox01().Text)), False)
                    ' The dependent-record block runs only when a matching record exists and
                    ' either the second access check passes or the call is silent. Both sides of
                    ' And and Or are evaluated, so CheckAccess is called even when no record
                    ' exists.
                    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276710138), StringResources.GetCachedString(1277155518) & CStr(Val(GetVisualTextBox05().Text)) & StringResources.GetCachedString(1277155471) & EscapeSqlText(GetVisualTextBox04().Text) & StringResources.GetCachedString(1276645067) & CStr(Val(GetVisualTextBox01().Text)), True, StringResources.GetCachedString(1276682617)) And (AccessControl.CheckAccess(StringResources.GetCachedString(1276643702), StringResources.GetCachedString(1276644140), DialogMode.Edit, False, String.Empty, False) Or silent) Then
                        Dim hasDependents As Boolean = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276710138), StringResources.GetCachedString(1277155518) & CStr(Val(GetVisualTextBox05().Text)) & StringResources.GetCachedString(1277136017) & CStr(Val(GetVisualTextBox01().Text)) & StringResources.GetCachedString(1277155553) & EscapeSqlText(GetVisualTextBox04().Text) & StringResources.GetCachedString(1277155579), True, StringResources.GetCachedString(1276682617))
                        Dim message As String = String.Empty
                        ' A second existence check adds an extra message when related records are
                        ' found.
                        If hasDependents Then
                            message = StringResources.GetCachedString(1277155436)
                        End If
                        Dim confirmed As Boolean = False
                        ' Silent mode confirms automatically and only shows the extra message when
                        ' there is one; otherwise the user sees a question that includes it when
                        ' present.
                        If silent Then
                            If hasDependents Then
                                Geral.MsgBox(message, MsgBoxStyle.Information, String.Empty)
                            End If
                            confirmed = True
                        Else
                            confirmed = MsgBox_Pergunta(StringResources.GetCachedString(1277155830) & If(message.Length = 0, String.Empty, StringResources.GetCachedString(1276644990) & message), MsgBoxStyle.OkOnly, String.Empty)
                        End If
                        If confirmed Then
                            Dim titles As Recordset = Nothing
                            Dim allDeleted As Boolean = True
                            ' Deletes the rows one by one until a delete fails. After that, the
                            ' remaining rows are skipped and allDeleted stays False: for example,
                            ' with three rows where the second fails, the third is never attempted
                            ' and the warning below is shown.
                            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277155645) & CStr(Val(GetVisualTextBox05().Text)) & StringResources.GetCachedString(1277127945) & EscapeSqlText(GetVisualTextBox04().Text) & StringResources.GetCachedString(1277157150) & CStr(Val(GetVisualTextBox01().Text)), titles, String.Empty, True, String.Empty, False) > 0 Then
                                Do While Not titles.EOF
                                    If allDeleted Then
                                        allDeleted = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276710652), StringResources.GetCachedString(1277026832) & EscapeSqlText(titles.ValueStr(StringResources.GetCachedString(1276650624))) & StringResources.GetCachedString(1277155666) & EscapeSqlText(titles.ValueStr(StringResources.GetCachedString(1276981206))) & StringResources.GetCachedString(1277157150) & CStr(Val(GetVisualTextBox01().Text)), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                                    Else
                                        allDeleted = False
                                    End If
                                    titles.MoveNext()
                                Loop
                            End If
                            titles = Nothing
                            ' The parent rows are deleted whatever allDeleted says, and the
                            ' warning only reports the failure.
                            AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1277159078), StringResources.GetCachedString(1277155518) & CStr(Val(GetVisualTextBox05().Text)) & StringResources.GetCachedString(1277155471) & EscapeSqlText(GetVisualTextBox04().Text) & StringResources.GetCachedString(1277157150) & CStr(Val(GetVisualTextBox01().Text)), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                            If Not allDeleted Then
                                Geral.MsgBox(StringResources.GetCachedString(1277159040) & CStr(Val(GetVisualTextBox05().Text)) & StringResources.GetCachedString(1277159167) & GetVisualTextBox04().Text & StringResources.GetCachedString(1277159113) & CStr(Val(GetVisualTextBox01().Text)) & StringResources.GetCachedString(1276873227), MsgBoxStyle.Exclamation, String.Empty)
                            End If
                        End If
                    End If
                    ' Once the first delete has succeeded, the result is True whatever happened in
                    ' the dependent block.
                    ok = True
                Else
                    ok = False
                End If
                Enabled = True
                ' Success shows a green flag. Failure keeps a gray flag gray and clears any other
                ' colour.
                GetStatusFlag().Signal(If(ok, InfoFlag.Flags.Green, If(GetStatusFlag().IsGray, InfoFlag.Flags.Gray, InfoFlag.Flags.None)))
                SaveBaseRecords = ok
            End If
        End If
        Return SaveBaseRecords
    End Function

End Class
