' Runs one action chosen by a command string, matching it against cached resource strings; one
' command prefix opens the contract form instead. Most actions take the current record's key from
' SearchKeyTextBox and its number from ValueTextBox, build database filters from them, and then
' call into AccountingRules, BillingCalculator, AccessChecker2, LabelSheetGenerator or the
' database session. Some actions continue into others through GoTo labels: a successful access
' code jumps to SyncRecords, and syncing, applying text and collecting pending records can each
' jump on to ExportRecords. The form is disabled for the whole run and re-enabled, raised and
' selected at the end.
Partial Public NotInheritable Class SearchForm4
    Inherits Form

    ''' <summary>
    ''' The form is disabled first so it takes no input while a long action pumps messages with
    ''' DoEvents. caption is used only inside user messages. company supplies values for the
    ''' registration info, the document checks, the imports, the file-opening actions and the
    ''' clipboard copy.
    ''' </summary>
    Public Sub RunCommand(ByVal command As String, ByVal caption As String, ByRef company As FiscalTextWriter.CompanyInfo)
        Me.Enabled = False
        ' These locals are declared before the dispatch, not inside the Case blocks, because GoTo
        ' jumps carry them between cases. retry tells SyncRecords whether it was reached from the
        ' access-code loop. recordCount and hasWarnings are reset and refilled inside
        ' ExportRecords.
        Dim errorText As String = String.Empty
        Dim notChecked As Boolean = False
        Dim hasWarnings As Boolean = False
        Dim retry As Boolean = False
        Dim handled As Boolean = False
        Dim records As NORRARA.Dados.Recordset = Nothing
        Dim recordCount As Integer = 0
        ' Commands with this prefix skip the Select entirely. If ContractForm can be shown or
        ' activated, its search box gets the command text after it passes through So_Numeros.
        If command.StartsWith(StringResources.GetCachedString(1277141703)) Then
            If FormStateHelpers.ShowOrActivateForm(My.Forms.ContractForm, False, False, True, True, StringResources.GetCachedString(1276643738), DialogMode.Normal, DialogResult.None) Then
                My.Forms.ContractForm.tn_Busca.Text = NORRARA.Formatacao.So_Numeros(command, False)
            End If
        Else
            ' Select Case tests the cases in order and runs only the first match. A command that
            ' matches none of the cached strings does nothing and falls through to the common
            ' ending.
            Select Case command
                Case StringResources.GetCachedString(1277144103)
                    ImportFile(String.Empty)
                Case StringResources.GetCachedString(1277139351)
                    ' The filter joins the fixed number 3, the numeric value of ValueTextBox and
                    ' the key with each apostrophe doubled, so the key stays inside a quoted
                    ' literal. Example: key O'NEIL and value text 12A give O''NEIL and 12, because
                    ' Val stops at the first non-numeric character and gives 0 for empty text. The
                    ' change is logged and the form reloaded only when the delete reports success.
                    If AccountingRules.DeleteRecordByKey(StringResources.GetCachedString(1277015593) & 3 & StringResources.GetCachedString(1277015612) & Val(ValueTextBox.Text) & StringResources.GetCachedString(1277127831) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False) Then
                        AppSession.GetDatabase.TBAlteraRegistro(StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1277143590), StringResources.GetCachedString(1276870961) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1277079195) & Val(ValueTextBox.Text), True, StringResources.GetCachedString(1277143552) & Now.ToString)
                        AccountingRules.ShowMessage(StringResources.GetCachedString(1277143666), MsgBoxStyle.Information)
                        LoadRecord()
                    End If
                Case StringResources.GetCachedString(1277139404)
                    ' This case logs first and ignores the delete's result, so the grid rows below
                    ' are still saved when nothing was deleted.
                    AppSession.GetDatabase.TBAlteraRegistro(StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1277143987), StringResources.GetCachedString(1276870961) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1277079195) & Val(ValueTextBox.Text), True, String.Empty)
                    AccountingRules.DeleteRecordByKey(StringResources.GetCachedString(1277015593) & 3 & StringResources.GetCachedString(1277015612) & Val(ValueTextBox.Text) & StringResources.GetCachedString(1277127831) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)
                    ' The condition reduces to "not restricted, or override allowed". A restricted
                    ' document without override only shows a message, but the log and delete above
                    ' have already run.
                    If Not _documentSettings.IsRestricted OrElse (_documentSettings.IsRestricted AndAlso _documentSettings.AllowOverride) Then
                        Dim actionText As String = pn_Acao.Text, amount As Integer = CInt(Val(AmountTextBox.Text))
                        ' Rows are read top to bottom in groups. A row whose column 1 is 1 sets
                        ' the action text for the rows after it. A row whose column 1 is 0 and
                        ' whose column 7 is positive is saved under the latest action text, or
                        ' under pn_Acao.Text if no such row came before it. Rows with any other
                        ' column 1 value are skipped.
                        For row As Integer = 0 To GridColumns.Rows - 1
                            If Val(GridColumns.TextMatrix(row, 1)) = 1 Then
                                actionText = GridColumns.TextMatrix(row, 2)
                            ElseIf Val(GridColumns.TextMatrix(row, 1)) = 0 AndAlso NORRARA.Numeros.ValEx(GridColumns.TextMatrix(row, 7), CType(0, NORRARA.Numeros.TiposNumerosValEx)) > 0 Then
                                ' If the action text starts with any of three prefixes, one of two
                                ' leading texts is used for the saved record, and the same result
                                ' is passed as a flag. Each saved row uses column 7 as the amount,
                                ' columns 2 and 6 as its texts, and a stamp with the current time.
                                Dim isPrefixed As Boolean = actionText.StartsWith(StringResources.GetCachedString(1276651315)) OrElse actionText.StartsWith(StringResources.GetCachedString(1276649934)) OrElse actionText.StartsWith(StringResources.GetCachedString(1276963728))
                                AccountingRules.ValidateAndSaveRecord((If(isPrefixed, StringResources.GetCachedString(1276989742), StringResources.GetCachedString(1277092327)) & StringResources.GetCachedString(1277127917)), NORRARA.Numeros.ValEx(GridColumns.TextMatrix(row, 7), CType(0, NORRARA.Numeros.TiposNumerosValEx)), GridColumns.TextMatrix(row, 2), GridColumns.TextMatrix(row, 6), StringResources.GetCachedString(1277143949) & Now.ToString, isPrefixed, RecordKind.Adjustment, SearchKeyTextBox.Text, Val(ValueTextBox.Text), CInt(Val(NotesTextBox.Text)), DatePicker.Value, True, True, False, CInt(Val(TextBoxCode.Text)), 0)
                            End If
                        Next
                        ' The success message appears however many rows were saved, including
                        ' none.
                        AccountingRules.ShowMessage(StringResources.GetCachedString(1277144009), MsgBoxStyle.Information)
                    Else
                        AccountingRules.ShowMessage(StringResources.GetCachedString(1277143820), MsgBoxStyle.Information)
                    End If
                    ' The form reloads in both branches, so it shows the delete even when no rows
                    ' were saved.
                    LoadRecord()
                Case StringResources.GetCachedString(1277140497)
                    ToggleCheckAll()
                Case StringResources.GetCachedString(1277140549)
                    FillPercentages()
                Case StringResources.GetCachedString(1277141694)
                    ' The field is read with a filter built from the value and the escaped key. It
                    ' is shown in an editor and written back to the same row only when the editor
                    ' returns True, so cancelling leaves the stored text unchanged.
                    Dim ap As String = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1277141651), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276823411) & Val(ValueTextBox.Text) & StringResources.GetCachedString(1276871736) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)
                    If FormStateHelpers.ShowTextEditorDialog(StringResources.GetCachedString(1277143194), ap, OutputTarget.InputOptions.None) Then
                        AppSession.GetDatabase.TBGravaRegistro(StringResources.GetCachedString(1276718919),
                                               New String() {StringResources.GetCachedString(1277141651)},
                                               New String() {ap},
                                               StringResources.GetCachedString(1276823411) & Val(ValueTextBox.Text) & StringResources.GetCachedString(1276871736) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316),
                                               False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                    End If
                ' Both schedule actions call the same generator for the current key and value. One
                ' uses the primary total with the current period, the other the secondary total
                ' with the next period.
                Case StringResources.GetCachedString(1277140472)
                    BillingCalculator.GenerateInstallmentSchedule(GroupKind.General, SearchKeyTextBox.Text, CInt(Val(ValueTextBox.Text)), _totals.PrimaryTotal, PeriodKind.Current, String.Empty, String.Empty, 0)
                Case StringResources.GetCachedString(1277140277)
                    BillingCalculator.GenerateInstallmentSchedule(GroupKind.General, SearchKeyTextBox.Text, CInt(Val(ValueTextBox.Text)), _totals.SecondaryTotal, PeriodKind.Next, String.Empty, String.Empty, 0)
                Case StringResources.GetCachedString(1277141430)
                    ' The code must be at least 15 characters after trimming. Example: a
                    ' 14-character entry shows a warning and prompts again. Cancelling the prompt
                    ' clears the code, which ends the outer loop without applying anything.
                    Dim enteredCode As String = String.Empty
                    retry = False
                    ' The outer loop repeats only when the confirmation is declined. retry is then
                    ' True, so the inner loop prompts again even though the code already has 15
                    ' characters.
                    Do
                        Do While Len(Trim(enteredCode)) < 15 Or retry
                            retry = False
                            If NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1277143255), StringResources.GetCachedString(1277143051), enteredCode, 500, CType(0, NORRARA.Visual.TiposDados), False, String.Empty) = False Then
                                enteredCode = String.Empty
                                Exit Do
                            End If
                            If Len(Trim(enteredCode)) < 15 Then NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277147105), MsgBoxStyle.Exclamation, String.Empty)
                        Loop
                        enteredCode = Trim(enteredCode)
                        If enteredCode = String.Empty Then Exit Do
                        If NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1277146927), MsgBoxStyle.DefaultButton2, String.Empty) Then
                            Dim codeChecker As New AccessChecker2
                            ' The code is applied for the upper-cased, trimmed key. On success
                            ' retry becomes True and control jumps to SyncRecords, where
                            ' Synchronize gets Not retry, which is False. On failure any non-blank
                            ' error text is shown and the loop ends.
                            If codeChecker.ApplyCode(UCase(Trim(SearchKeyTextBox.Text)), CInt(Val(ValueTextBox.Text)), enteredCode, errorText, String.Empty) Then
                                retry = True
                                GoTo SyncRecords
                            End If
                            If Trim(errorText) <> String.Empty Then
                                NORRARA.Geral.ExibeErros(errorText)
                            End If
                            Exit Do
                        End If
                        retry = True
                    Loop
                ' A True result from CheckRecord can still carry text, which is shown as a warning
                ' box. A False result shows its text through ExibeErros instead. Neither outcome
                ' reloads the form.
                Case StringResources.GetCachedString(1277144609)
                    Dim recordChecker As New AccessChecker2
                    Dim note As String = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1277121194), StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276870961) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276870915) & Val(ValueTextBox.Text), False)
                    If recordChecker.CheckRecord(SearchKeyTextBox.Text, CShort(Val(ValueTextBox.Text)), note, errorText) Then
                        If errorText <> String.Empty Then
                            NORRARA.Geral.MsgBox(errorText, MsgBoxStyle.Exclamation, String.Empty)
                        End If
                    Else
                        If errorText <> String.Empty Then
                            NORRARA.Geral.ExibeErros(errorText)
                        End If
                    End If
                Case StringResources.GetCachedString(1277144697)
                    ' Only a successful ProcessRecord reloads the form. A failure whose error text
                    ' is blank passes silently.
                    If New AccessChecker2().ProcessRecord(SearchKeyTextBox.Text, CInt(Val(ValueTextBox.Text)), errorText) Then
                        LoadRecord()
                    Else
                        If Trim(errorText) <> String.Empty Then
                            NORRARA.Geral.ExibeErros(errorText)
                        End If
                    End If
                Case StringResources.GetCachedString(1277141470)
                    Dim infoChecker As New AccessChecker2
                    ' The registration info is read by late binding. Every property is fetched
                    ' with CallByName using a name from the resource strings, so a wrong name
                    ' surfaces only at run time.
                    Dim info As Object = infoChecker.GetRegistrationInfo(company.Document, String.Empty)
                    ' One header part is included only when a numeric property of info is greater
                    ' than 1; otherwise an empty string stands in its place.
                    Dim header As Object = StringResources.GetCachedString(1277146899) & Val(ValueTextBox.Text) & StringResources.GetCachedString(1276877337) & SearchKeyTextBox.Text & StringResources.GetCachedString(1277146947) & CallByName(info, StringResources.GetCachedString(1277146971), CallType.Get) & StringResources.GetCachedString(1276644135) & If(CallByName(info, StringResources.GetCachedString(1277146278), CallType.Get) > 1, StringResources.GetCachedString(1277146285), String.Empty) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1277146115) & CallByName(info, StringResources.GetCachedString(1277146133), CallType.Get) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1277146208)
                    ' The argument array lets InvokeMember call a static method of
                    ' NORRARA.Formatacao by name. Reflection writes any ByRef result back into the
                    ' array. The element is therefore compared by reference with the original
                    ' value and, only if it was replaced, stored into info through a property set.
                    Dim formatArgs As Object() = {CallByName(info, StringResources.GetCachedString(1277146236), CallType.Get)}
                    Dim formatValue As Object = formatArgs(0)
                    Dim formatted As Object = GetType(NORRARA.Formatacao).InvokeMember(StringResources.GetCachedString(1276888911), Reflection.BindingFlags.InvokeMethod Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static, Nothing, Nothing, formatArgs)
                    If formatArgs(0) IsNot formatValue Then
                        CallByName(info, StringResources.GetCachedString(1277146187), CallType.Let, formatArgs(0))
                    End If
                    ' The final text adds more properties, a rule of 36 hyphens and a closing
                    ' property. info is released and the text is shown in one information box.
                    Dim message As String = CStr(header & formatted & StringResources.GetCachedString(1276644595) & CallByName(info, StringResources.GetCachedString(1277146198), CallType.Get) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1277146205) & CallByName(info, StringResources.GetCachedString(1277146499), CallType.Get) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1277146510) & StringResources.GetCachedString(1276644135) & New String("-"c, 36) & StringResources.GetCachedString(1276644135) & CallByName(info, StringResources.GetCachedString(1277146596), CallType.Get))
                    info = Nothing
                    NORRARA.Geral.MsgBox(message, MsgBoxStyle.Information, StringResources.GetCachedString(1277146611))
                Case StringResources.GetCachedString(1277139063)
                    Dim barcode As String = String.Empty
                    ' The loop keeps prompting while the input dialog returns True, so only
                    ' cancelling ends it, and blank input just prompts again. Each non-blank code
                    ' is looked up by a first query and, if that finds no rows, by a second. The
                    ' matching row's field is then added as an entry and the totals are
                    ' recalculated.
                    Do While NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1277146396), StringResources.GetCachedString(1277146435), barcode, 13, CType(3, NORRARA.Visual.TiposDados), False, String.Empty)
                        If Trim(barcode) <> String.Empty Then
                            If AppSession.GetDatabase.TBExecutaSql(StringResources.GetCachedString(1277137467) & Replace(barcode, "'", "''") & StringResources.GetCachedString(1276645316), records, String.Empty, True, String.Empty, False) > 0 Then
                                AddOrUpdateEntry(CStr(records.Value(StringResources.GetCachedString(1276684478))), String.Empty, String.Empty, 0, 1, 0, String.Empty, String.Empty, String.Empty, 0, String.Empty, True, True)
                                RecalculateTotals(True)
                            ElseIf AppSession.GetDatabase.TBExecutaSql(StringResources.GetCachedString(1277137473) & Replace(barcode, "'", "''") & StringResources.GetCachedString(1276645316), records, String.Empty, True, String.Empty, False) > 0 Then
                                AddOrUpdateEntry(CStr(records.Value(StringResources.GetCachedString(1276644844))), String.Empty, String.Empty, 0, 1, 0, String.Empty, String.Empty, String.Empty, 0, String.Empty, True, True)
                                RecalculateTotals(True)
                            Else
                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277146406), MsgBoxStyle.Exclamation, String.Empty)
                            End If
                            ' Clearing the shared recordset and the barcode after each lookup
                            ' makes the next prompt start empty.
                            records = Nothing
                            barcode = String.Empty
                        End If
                    Loop
                Case StringResources.GetCachedString(1277144485)
                    ' The target passed to ExecutarCMD comes from GetUfName. It is given a value
                    ' from the session's field values and whether the current key is blocked.
                    NORRARA.Geral.ExecutarCMD(NfceUtilities.GetUfName(AppSession.CurrentState.FieldValues.GetValue(StringResources.GetCachedString(1276647743)), AccessChecker.IsBlocked(SearchKeyTextBox.Text)), String.Empty, False, True)
                Case StringResources.GetCachedString(1277144911)
                    Dim target As String = String.Empty
                    ' Whether the current key is blocked picks which of two targets is opened.
                    If AccessChecker.IsBlocked(SearchKeyTextBox.Text) Then
                        target = StringResources.GetCachedString(1277145755)
                    Else
                        target = StringResources.GetCachedString(1277145799)
                    End If
                    NORRARA.Geral.ExecutarCMD(target, String.Empty, False, True)
                Case StringResources.GetCachedString(1277144512)
                    ' The stored mode is trimmed and upper-cased before matching, which removes
                    ' differences of spaces and letter case. A mode that matches neither case
                    ' opens nothing.
                    Dim viewMode As String = UCase(Trim(AppSession.CurrentState.FieldValues.GetValue(StringResources.GetCachedString(1276647716))))
                    Select Case viewMode
                        Case StringResources.GetCachedString(1277145651)
                            If AccessChecker.IsBlocked(SearchKeyTextBox.Text) Then
                                NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1277145621), String.Empty, False, True)
                            Else
                                NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1277145684), String.Empty, False, True)
                            End If
                        Case StringResources.GetCachedString(1277145607)
                            If AccessChecker.IsBlocked(SearchKeyTextBox.Text) Then
                                NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1277146002), String.Empty, False, True)
                            Else
                                NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1277146070), String.Empty, False, True)
                            End If
                    End Select
                Case StringResources.GetCachedString(1277144222)
                    If AccessChecker.IsBlocked(SearchKeyTextBox.Text) Then
                        NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1277145873), String.Empty, False, True)
                    Else
                        NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1277145949), String.Empty, False, True)
                    End If
                Case StringResources.GetCachedString(1277139636)
                    OpenRegistrationEditor()
                Case StringResources.GetCachedString(1277139684)
                    ' When PickAndFillItem succeeds the method returns early, so this branch
                    ' re-enables the form and resets the cursor itself. The raise and select at
                    ' the end are skipped on this path.
                    If PickAndFillItem() Then
                        Me.Enabled = True
                        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                        Exit Sub
                    End If
                Case StringResources.GetCachedString(1277144745)
                    ' This document check runs with its first flag True and its result is
                    ' discarded. The sync action below calls the same check with both flags False
                    ' and uses the result.
                    Call New AccessChecker2().CheckDocument(company.Document, True, False)
                Case StringResources.GetCachedString(1277141353)
' SyncRecords is reached either by its own command, with retry False, or by the jump after a
' successful access code, with retry True. Synchronize gets Not retry and notChecked, which is the
' inverse of the document check. A successful sync continues into ExportRecords.
SyncRecords:
                    Dim syncChecker As New AccessChecker2
                    notChecked = Not syncChecker.CheckDocument(company.Document, False, False)
                    If syncChecker.Synchronize(SearchKeyTextBox.Text, CInt(Val(ValueTextBox.Text)), Not retry, notChecked) Then
                        GoTo ExportRecords
                    End If
                    ' A failed sync re-enables and focuses the form here, and the common ending
                    ' then repeats these steps.
                    Me.Enabled = True
                    Me.BringToFront()
                    NORRARA.Visual.Forms.Foco(Me, True, True)
                Case StringResources.GetCachedString(1277144971)
                    EditFilter()
                Case StringResources.GetCachedString(1277144868)
                    SaveDocument()
                Case StringResources.GetCachedString(1277141006)
                    Dim importer As New AccessChecker2
                    ' The three import actions pass the same key, value, notes and company
                    ' arguments and differ only in the import mode: Complete, Standard or Partial.
                    importer.ImportData(SearchKeyTextBox.Text, CInt(Val(ValueTextBox.Text)), CInt(Val(NotesTextBox.Text)), company.Serial, company.Document, company.Phone, company.Complement, company.City, True, AccessChecker2.ImportMode.Complete, True, String.Empty)
                Case StringResources.GetCachedString(1277141233)
                    Dim importer As New AccessChecker2
                    importer.ImportData(SearchKeyTextBox.Text, CInt(Val(ValueTextBox.Text)), CInt(Val(NotesTextBox.Text)), company.Serial, company.Document, company.Phone, company.Complement, company.City, True, AccessChecker2.ImportMode.Standard, True, String.Empty)
                Case StringResources.GetCachedString(1277141852)
                    Dim importer As New AccessChecker2
                    importer.ImportData(SearchKeyTextBox.Text, CInt(Val(ValueTextBox.Text)), CInt(Val(NotesTextBox.Text)), company.Serial, company.Document, company.Phone, company.Complement, company.City, True, AccessChecker2.ImportMode.Partial, True, String.Empty)
                Case StringResources.GetCachedString(1277142005)
                    ' company.Document is written as UTF-8 to a temporary-folder file named after
                    ' company.Phone, and the file is opened only if the write succeeds. The next
                    ' case does the same with Complement and a file named after City.
                    Dim documentPath As String = NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & company.Phone
                    If NORRARA.Arquivos.GravarArquivoTexto(documentPath, company.Document, False, True, System.Text.Encoding.UTF8, String.Empty) Then
                        NORRARA.Geral.ExecutarCMD(documentPath, String.Empty, False, True)
                    End If
                Case StringResources.GetCachedString(1277141779)
                    Dim cityPath As String = NORRARA.Arquivos.RetornaPastaTemp(StringResources.GetCachedString(1276642015)) & company.City
                    If NORRARA.Arquivos.GravarArquivoTexto(cityPath, company.Complement, False, True, System.Text.Encoding.UTF8, String.Empty) Then
                        NORRARA.Geral.ExecutarCMD(cityPath, String.Empty, False, True)
                    End If
                Case StringResources.GetCachedString(1277141936)
                    NORRARA.Geral.CopiaTextoClipboard(company.Serial, String.Empty)
                    ' caption names the copied item in the confirmation.
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277145321) & caption & StringResources.GetCachedString(1277145343), MsgBoxStyle.Information, String.Empty)
                Case StringResources.GetCachedString(1277143777)
                    ' The request starts by writing a value ending in 2 to the row keyed by the
                    ' search key and value. The loop below then polls that row's state field until
                    ' it reports ready, reports a queue error, or the wait passes 180 seconds.
                    AppSession.GetDatabase.TBAlteraRegistro(StringResources.GetCachedString(1277145114), StringResources.GetCachedString(1277145201) & 2, StringResources.GetCachedString(1276870961) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1277145169) & Val(ValueTextBox.Text), True, String.Empty)
                    ' The wait cursor and both DoEvents calls let the cursor change paint before
                    ' the first blocking Sleep.
                    NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
                    NORRARA.Visual.Forms.DoEvents()
                    Application.DoEvents()
                    Dim waitTimer As New NORRARA.Timer
                    ' Each pass reads the state, then sleeps 3 seconds while pumping messages, so
                    ' the timeout allows roughly 60 polls. The timeout is tested only after both
                    ' end states, so a state found on the last read still wins over the timeout.
                    Do
                        ' Val of the stored text is cast to DocumentState, so an empty or
                        ' non-numeric field gives 0.
                        Dim state As DocumentState = CType(Val(AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1277121223), StringResources.GetCachedString(1277145114), StringResources.GetCachedString(1276870961) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1277145169) & Val(ValueTextBox.Text), False)), DocumentState)
                        If state = DocumentState.ProntaOk Then
                            Dim resultText As String = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1277145346), StringResources.GetCachedString(1277145114), StringResources.GetCachedString(1276870961) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1277145169) & Val(ValueTextBox.Text), False)
                            ' The result text is Base64-decoded and given a prefix only when it is
                            ' non-empty. The message box uses the information icon when no result
                            ' text remains and the exclamation icon otherwise.
                            If resultText <> String.Empty Then
                                resultText = NORRARA.Conversoes.ConverteDeBase64(resultText, Nothing, Nothing)
                                If resultText <> String.Empty Then
                                    resultText = StringResources.GetCachedString(1277145360) & resultText
                                End If
                            End If
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277148854) & caption & StringResources.GetCachedString(1277148863) & resultText, If(resultText = String.Empty, MsgBoxStyle.Information, MsgBoxStyle.Exclamation), String.Empty)
                            Exit Do
                        ElseIf state = DocumentState.ErroFila Then
                            ' A queue error's detail is decoded the same way and appended after a
                            ' separator only when it is non-empty.
                            Dim queueError As String = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1277145509), StringResources.GetCachedString(1277145114), StringResources.GetCachedString(1276870961) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1277145169) & Val(ValueTextBox.Text), False)
                            If queueError <> String.Empty Then
                                queueError = NORRARA.Conversoes.ConverteDeBase64(queueError, Nothing, Nothing)
                            End If
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277145526) & caption & StringResources.GetCachedString(1277145576) & caption & StringResources.GetCachedString(1277145380) & If(queueError = String.Empty, String.Empty, StringResources.GetCachedString(1276644990) & queueError), MsgBoxStyle.Exclamation, String.Empty)
                            Exit Do
                        ElseIf waitTimer.ElapsedSeconds() > 180 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277148922) & caption & StringResources.GetCachedString(1277148884), MsgBoxStyle.Exclamation, String.Empty)
                            Exit Do
                        End If
                        Threading.Thread.Sleep(3000)
                        NORRARA.Visual.Forms.DoEvents()
                        Application.DoEvents()
                    Loop
                    ' After any of the three exits the cursor is restored and the record reloaded.
                    waitTimer = Nothing
                    NORRARA.Visual.Forms.Cursor(Cursors.Default, Nothing)
                    LoadRecord()
                Case StringResources.GetCachedString(1277143805)
' ExportRecords is its own command and also the target of jumps from SyncRecords, from applying
' text and from pending collection. allRecords is True only when the current command is the second
' collection command, and then the summary message is suppressed.
ExportRecords:
                    Dim allRecords As Boolean = command.Equals(StringResources.GetCachedString(1277143762))
                    ' recordCount is reset before ExportFiles fills it, so any count left by
                    ' CollectPending does not reach the message.
                    recordCount = 0
                    NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
                    hasWarnings = False
                    If New AccessChecker2().ExportFiles(recordCount, False, hasWarnings, allRecords) AndAlso Not allRecords Then
                        ' The message gives the report folder and the exported count. It picks one
                        ' of two texts by whether more than one record was exported and adds a
                        ' notice when ExportFiles reported warnings.
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277149065) & caption & StringResources.GetCachedString(1277149172) & AccessChecker.GetReportFolder() & StringResources.GetCachedString(1277149134) & recordCount & StringResources.GetCachedString(1276644595) & caption & StringResources.GetCachedString(1276644595) & If(recordCount > 1, StringResources.GetCachedString(1277148943), StringResources.GetCachedString(1277148972)) & If(hasWarnings, StringResources.GetCachedString(1277149042), String.Empty) & StringResources.GetCachedString(1276641373), MsgBoxStyle.Information, String.Empty)
                    End If
                    NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
                    LoadRecord()
                    ' The form is re-enabled and focused here as well as in the common ending.
                    Me.Enabled = True
                    Me.BringToFront()
                    NORRARA.Visual.Forms.Foco(Me, True, True)
                Case StringResources.GetCachedString(1277144437), StringResources.GetCachedString(1277143762)
                    Me.BringToFront()
                    ' Two commands share this collection step. The second limits collection to the
                    ' current record through a filter built from the escaped key and value, and it
                    ' also suppresses the export summary later.
                    Dim collector As New AccessChecker2
                    recordCount = 0
                    handled = False
                    Dim onlyCurrent As Boolean = command.Equals(StringResources.GetCachedString(1277143762))
                    Dim filter As String = String.Empty
                    If onlyCurrent Then
                        filter = StringResources.GetCachedString(1277079172) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1277079195) & Val(ValueTextBox.Text)
                    End If
                    ' Export follows only when collection succeeds with at least one record. A
                    ' failed collection that still counted records only reloads the form, and a
                    ' count of 0 leaves the form as it is.
                    If collector.CollectPending(CType(FormMode, OutputKind), recordCount, handled, onlyCurrent, filter) Then
                        Me.BringToFront()
                        If recordCount > 0 Then
                            GoTo ExportRecords
                        End If
                    End If
                    If recordCount > 0 Then
                        LoadRecord()
                    End If
                    Me.Enabled = True
                    Me.BringToFront()
                    NORRARA.Visual.Forms.Foco(Me, True, True)
                Case StringResources.GetCachedString(1277139277)
                    ShowReportDialog(True)
                Case StringResources.GetCachedString(1277142671)
                    ShowReportDialog(False)
                Case StringResources.GetCachedString(1277142540), StringResources.GetCachedString(1277142614), StringResources.GetCachedString(1277143010), StringResources.GetCachedString(1277142838), StringResources.GetCachedString(1277142858), StringResources.GetCachedString(1277142240), StringResources.GetCachedString(1277142027), StringResources.GetCachedString(1277142451), StringResources.GetCachedString(1277142493)
                    records = Nothing
                    ' Nine label commands share this path. A header query for the current key and
                    ' value must return a row, then each item row becomes one label, and the
                    ' command picks the size and options below.
                    If AppSession.GetDatabase.TBExecutaSql(StringResources.GetCachedString(1277148343) & Replace(Trim(SearchKeyTextBox.Text), "'", "''") & StringResources.GetCachedString(1277079195) & Val(ValueTextBox.Text), records, String.Empty, True, String.Empty, False) > 0 Then
                        Dim items As NORRARA.Dados.Recordset = Nothing
                        Dim labels As New List(Of LabelSheetGenerator.LabelItem)
                        ' If the item query returns nothing, the label list stays empty and the
                        ' generator is still called with it.
                        If AppSession.GetDatabase.TBExecutaSql(StringResources.GetCachedString(1277148163) & Replace(Trim(SearchKeyTextBox.Text), "'", "''") & StringResources.GetCachedString(1277079195) & Val(ValueTextBox.Text) & StringResources.GetCachedString(1277148598), items, String.Empty, True, String.Empty, False) > 0 Then
                            Do While Not items.EOF
                                Dim label As LabelSheetGenerator.LabelItem = Nothing
                                label.Code = items.ValueStr(StringResources.GetCachedString(1276978317))
                                label.Description = items.ValueStr(StringResources.GetCachedString(1277148548))
                                label.Unit = items.ValueStr(StringResources.GetCachedString(1277014561))
                                label.Quantity = items.ValueDouble(StringResources.GetCachedString(1276680119), 9)
                                Dim codes As New List(Of AccountingRules.ParsedRecord)
                                AccountingRules.BuildItemCodes(CInt(Val(ValueTextBox.Text)), Trim(SearchKeyTextBox.Text), items.ValueStr(StringResources.GetCachedString(1276978317)), items.ValueInteger(StringResources.GetCachedString(1277025947)), codes)
                                label.PartNumber = String.Empty
                                label.Batch = String.Empty
                                label.SecondNote = String.Empty
                                label.FirstNote = String.Empty
                                ' The first code built for the item fills part number, batch and
                                ' both notes. When none are built, the text of another item field
                                ' is parsed instead; if that also fails, the four fields stay
                                ' empty.
                                If codes IsNot Nothing AndAlso codes.Count > 0 Then
                                    label.PartNumber = codes(0).Name
                                    label.Batch = codes(0).Description
                                    label.FirstNote = codes(0).Value
                                    label.SecondNote = codes(0).Unit
                                Else
                                    Dim parsed As AccountingRules.ParsedRecord = Nothing
                                    If AccountingRules.ParseLine(items.ValueStr(StringResources.GetCachedString(1276650637)), parsed) Then
                                        label.PartNumber = parsed.Name
                                        label.Batch = parsed.Description
                                        label.FirstNote = parsed.Value
                                        label.SecondNote = parsed.Unit
                                    End If
                                End If
                                ' Pack size comes from a separate table keyed by the escaped item
                                ' code and is read as a number with ValEx.
                                label.PackSize = NORRARA.Numeros.ValEx(AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1277148570), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276688218) & Replace(label.Code, "'", "''") & StringResources.GetCachedString(1276645316), False), CType(0, NORRARA.Numeros.TiposNumerosValEx))
                                codes = Nothing
                                labels.Add(label)
                                items.MoveNext()
                            Loop
                        End If
                        Dim generator As New LabelSheetGenerator(AppSession.CurrentState.FieldValues.GetValue(StringResources.GetCachedString(1276645214)))
                        Dim outputFile As String = String.Empty
                        ' Standard stays the mode for the three commands not listed in either
                        ' Case. firstOption is True when the lower-cased command ends with either
                        ' of two suffixes, and secondOption when it ends with a third.
                        Dim labelMode As LabelSheetGenerator.LabelMode = LabelSheetGenerator.LabelMode.Standard
                        Dim firstOption As Boolean = command.ToLower().EndsWith(StringResources.GetCachedString(1277148663)) OrElse command.ToLower().EndsWith(StringResources.GetCachedString(1277148610))
                        Dim secondOption As Boolean = command.ToLower().EndsWith(StringResources.GetCachedString(1277148626))
                        Select Case command
                            Case StringResources.GetCachedString(1277142614), StringResources.GetCachedString(1277142858), StringResources.GetCachedString(1277142451)
                                labelMode = LabelSheetGenerator.LabelMode.Small
                            Case StringResources.GetCachedString(1277143010), StringResources.GetCachedString(1277142240), StringResources.GetCachedString(1277142493)
                                labelMode = LabelSheetGenerator.LabelMode.Large
                        End Select
                        ' Header fields come from the current row of records. The generator
                        ' returns the output path, which is opened only when generation succeeds.
                        If generator.GenerateLabels(CInt(Val(ValueTextBox.Text)), Trim(SearchKeyTextBox.Text), records.ValueInteger(StringResources.GetCachedString(1277148638)), records.ValueStr(StringResources.GetCachedString(1277148457)), records.ValueStr(StringResources.GetCachedString(1277148477)), records.ValueStr(StringResources.GetCachedString(1276650679)), records.ValueStr(StringResources.GetCachedString(1276651351)), records.ValueStr(StringResources.GetCachedString(1276650665)), records.ValueStr(StringResources.GetCachedString(1276650656)), String.Empty, labels, outputFile, labelMode, firstOption, secondOption) Then
                            NORRARA.Geral.ExecutarCMD(outputFile, String.Empty, False, True)
                        End If
                        generator = Nothing
                        items = Nothing
                    End If
                    ' The shared recordset is cleared whether or not the header query found a row.
                    records = Nothing
                Case StringResources.GetCachedString(1277139910)
                    RefreshGridData(False)
                Case StringResources.GetCachedString(1277139835)
                    RemoveZeroRowsAndSort()
                Case StringResources.GetCachedString(1277140330)
                    Dim newText As String = String.Empty
                    ' Text is applied only when UpdateRecordText succeeds, the session grants at
                    ' least one of three permissions, and the item flag is set for this key and
                    ' value. A successful ApplyText continues into ExportRecords; otherwise the
                    ' form reloads unless the checker marked the case as handled.
                    If UpdateRecordText(newText) AndAlso (AppSession.CurrentState.FeatureFlags.HasFirstPermission() OrElse AppSession.CurrentState.FeatureFlags.HasSecondPermission() OrElse AppSession.CurrentState.FeatureFlags.HasThirdPermission()) AndAlso AccessChecker.HasItemFlag(SearchKeyTextBox.Text, CInt(Val(ValueTextBox.Text))) Then
                        Dim textChecker As New AccessChecker2
                        handled = False
                        If textChecker.ApplyText(Trim(SearchKeyTextBox.Text), CInt(Val(ValueTextBox.Text)), newText, handled) Then
                            GoTo ExportRecords
                        End If
                        If Not handled Then
                            LoadRecord()
                        End If
                        Me.Enabled = True
                        Me.BringToFront()
                        NORRARA.Visual.Forms.Foco(Me, True, True)
                    End If
                Case StringResources.GetCachedString(1277139490)
                    ' The two code loads differ only in their first flag.
                    LoadRecordsForCode(False, True, True, False)
                Case StringResources.GetCachedString(1277139562)
                    LoadRecordsForCode(True, True, True, False)
                Case StringResources.GetCachedString(1276647070)
                    CheckGridConsistency()
                Case StringResources.GetCachedString(1277139156)
                    CalculateGrandTotals()
                Case StringResources.GetCachedString(1277139126)
                    ImportSelectedRecords()
                Case StringResources.GetCachedString(1277139182)
                    ClearNotes()
                Case StringResources.GetCachedString(1277139211)
                    ImportRecordsWithoutPrompt()
                Case StringResources.GetCachedString(1277141515)
                    ' Both grid-report commands call ShowGridReport. This one uses output mode 0,
                    ' and the next sets mode 1 only for its own report, then restores 0 so later
                    ' reports run with mode 0.
                    AppSession.OutputMode = CType(0, NORRARA.Visual.TiposSaida)
                    ShowGridReport()
                Case StringResources.GetCachedString(1277141627)
                    AppSession.OutputMode = CType(1, NORRARA.Visual.TiposSaida)
                    ShowGridReport()
                    AppSession.OutputMode = CType(0, NORRARA.Visual.TiposSaida)
            End Select
        End If
        ' Every path except the early return after PickAndFillItem ends here, including those that
        ' jump through ExportRecords. The form is re-enabled, raised and selected, and the cursor
        ' is reset.
        Me.Enabled = True
        Me.BringToFront()
        MyBase.Select()
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
    End Sub
End Class
