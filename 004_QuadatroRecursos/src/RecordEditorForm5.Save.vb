' Handles the save button of a record editor: after an access check, it runs a long chain of
' validations over the form's fields, and most of them show a message, hand the offending control
' to Visual.Forms.Foco and leave the method. Numeric fields are read with Val, so empty or
' non-numeric text counts as 0, and a 0 usually means no reference is set. Every early Exit Sub
' comes before Me.Enabled is set to False, so a rejected save never leaves the form disabled. Once
' the main record is written, the three addresses in _addressOne, _addressTwo and _addressThree
' and the detail grid rows are stored under the key from KeyCodeBox. The attachment state, the
' alert icon and the info flag are then refreshed whether or not the write succeeded.
Imports NORRARA

Partial Public NotInheritable Class RecordEditorForm5
    Inherits System.Windows.Forms.Form

    Private Sub OnSaveClicked(sender As Object, e As EventArgs)
        ' The whole save is gated by AccessControl.CheckAccess in modal mode. When it returns
        ' False nothing below runs, and this method shows no message of its own.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646232), StringResources.GetCachedString(1276644140), DialogMode.Modal, True, String.Empty, False) Then
            Dim iValue As Integer
            Dim sMessage As String
            Dim bSaved As Boolean
            Dim vRights As ValidationFlags
            ' NoteBox is the one field passed to the required-field check. When it fails, the
            ' outer If is skipped entirely and no other validation or write happens.
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276954986)}, New TextBox() {NoteBox}, True) Then
                ' The key must be a positive number. Val returns 0 for empty or non-numeric text,
                ' so "", "abc" and "0" are all rejected here, while "12abc" passes as 12.
                If Val(KeyCodeBox.Text) <= 0 Then
                    Geral.MsgBox(StringResources.GetCachedString(1276819932), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(KeyCodeBox, True, True) : Exit Sub
                End If
                ' Only values above 31 are rejected. An empty box gives Val 0 and passes, so the
                ' due day is optional.
                If Val(DueDayBox.Text) > 31 Then
                    Geral.MsgBox(StringResources.GetCachedString(1275618150), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(DueDayBox, True, True) : Exit Sub
                End If
                ' The two radio buttons choose how NameBox is validated: FilterRadioOff means the
                ' digits are checked as a CNPJ, and FilterRadioOn means they are checked as a CPF.
                ' An empty NameBox skips both checks.
                If NameBox.Text <> String.Empty And FilterRadioOff.Checked Then
                    If Not Validacoes.Verifica_CNPJ(Formatacao.So_Numeros(NameBox.Text, False)) Then
                        Geral.MsgBox(StringResources.GetCachedString(1276954999), MsgBoxStyle.Exclamation, String.Empty)
                        Visual.Forms.Foco(NameBox, True, True) : Exit Sub
                    End If
                ElseIf NameBox.Text <> String.Empty And FilterRadioOn.Checked Then
                    If Not Validacoes.Verifica_CPF(Formatacao.So_Numeros(NameBox.Text, False)) Then
                        Geral.MsgBox(StringResources.GetCachedString(1276954968), MsgBoxStyle.Exclamation, String.Empty)
                        Visual.Forms.Foco(NameBox, True, True) : Exit Sub
                    End If
                End If
                ' This state-registration check uses the UF of _addressOne and only shows a
                ' message. There is no Exit Sub, so an invalid value is reported but the save
                ' continues.
                If FilterRadioOff.Checked AndAlso CodeBox.Text <> String.Empty AndAlso Trim(_addressOne.UF) <> String.Empty AndAlso Not Validacoes.Verifica_InscEst(Formatacao.So_Numeros(CodeBox.Text, False), _addressOne.UF) Then
                    Geral.MsgBox(StringResources.GetCachedString(1275617446), MsgBoxStyle.Exclamation, String.Empty)
                End If
                ' The same warning-only check, applied to TextBoxSlot22 when FilterRadioOn is
                ' selected, again against the UF of _addressOne.
                If FilterRadioOn.Checked AndAlso Trim(TextBoxSlot22.Text) <> String.Empty AndAlso Not Validacoes.Verifica_InscEst(Formatacao.So_Numeros(TextBoxSlot22.Text, False), _addressOne.UF) Then
                    Geral.MsgBox(StringResources.GetCachedString(1275617283), MsgBoxStyle.Exclamation, String.Empty)
                End If
                ' ValidateRecordStatusByTable checks the number in GetNameTextBox. On failure,
                ' this code only switches to the grid tab and focuses the box, without showing a
                ' message of its own.
                If Not AccountingRules.ValidateRecordStatusByTable(CInt(Val(GetNameTextBox.Text)), False, True, TriState.UseDefault, StringResources.GetCachedString(1276908546)) Then
                    RecordTabs.SelectedTab = GetGridTabPage
                    Visual.Forms.Foco(GetNameTextBox, True, True) : Exit Sub
                End If
                ' When a record with this key already exists, iValue is loaded from its stored
                ' column, the same column that GetNameTextBox is saved into below. For a new
                ' record, iValue is -1 when GetNameTextBox is empty or not positive, and 0
                ' otherwise.
                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(KeyCodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    iValue = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(KeyCodeBox.Text), False)))
                Else
                    iValue = If(Val(GetNameTextBox.Text) <= 0, -1, 0)
                End If
                ' The rights are computed from the stored value, not from what is typed now. A
                ' rights object without warnings blocks the save.
                vRights = AccessControl.GetRecordRights(iValue)
                If Not vRights.HasWarnings Then
                    RecordTabs.SelectedTab = GetGridTabPage
                    AccessControl.ShowInfo(StringResources.GetCachedString(1275617773))
                    Visual.Forms.Foco(GetNameTextBox, True, True) : Exit Sub
                End If
                ' This rejects a change to the GetNameTextBox value when the rights are not
                ' locked. For example, if the stored value is 5 and the box holds 7, then 5 ≠ 7
                ' and 5 ≥ 0, so the save stops. A new record with iValue -1 never trips this
                ' check.
                If Not vRights.IsLocked And Not (iValue = Val(GetNameTextBox.Text)) And iValue >= 0 Then
                    RecordTabs.SelectedTab = GetGridTabPage
                    AccessControl.ShowInfo(StringResources.GetCachedString(1275617590))
                    Visual.Forms.Foco(GetNameTextBox, True, True) : Exit Sub
                End If
                ' GetEmailTextBox holds a reference to another record in the same table. When it
                ' is non-zero, it must not be this record's own key, the target must exist, and
                ' the target must not point back here.
                If Val(GetEmailTextBox.Text) <> 0 Then
                    If Val(GetEmailTextBox.Text) = Val(KeyCodeBox.Text) Then
                        Geral.MsgBox(StringResources.GetCachedString(1275617654), MsgBoxStyle.Exclamation, String.Empty)
                        RecordTabs.SelectedTab = GetGridTabPage
                        Visual.Forms.Foco(GetEmailTextBox, True, True) : Exit Sub
                    End If
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(GetEmailTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                        Geral.MsgBox(StringResources.GetCachedString(1275621012), MsgBoxStyle.Exclamation, String.Empty)
                        RecordTabs.SelectedTab = GetGridTabPage
                        Visual.Forms.Foco(GetEmailTextBox, True, True) : Exit Sub
                    End If
                    ' This reads the target's own stored GetEmailTextBox column. If record 10
                    ' references 20 and record 20 already stores 10, the two-record loop is
                    ' rejected.
                    If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277119521), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(GetEmailTextBox.Text), False)) = Val(KeyCodeBox.Text) Then
                        Geral.MsgBox(StringResources.GetCachedString(1275621073), MsgBoxStyle.Exclamation, String.Empty)
                        RecordTabs.SelectedTab = GetGridTabPage
                        Visual.Forms.Foco(GetEmailTextBox, True, True) : Exit Sub
                    End If
                End If
                ' A non-zero IdBox must match an existing row in its lookup table. A zero value
                ' means the field is unset and is not checked.
                If Val(IdBox.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685574), StringResources.GetCachedString(1276644309) & Val(IdBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1275620981), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(IdBox, True, True) : Exit Sub
                End If
                ' A non-zero TextBoxSlot20 must differ from this key and must name an existing
                ' record of this table. That record's stored FilterRadioOn column must equal 1.
                If Val(TextBoxSlot20.Text) <> 0 Then
                    If Val(TextBoxSlot20.Text) = Val(KeyCodeBox.Text) Then
                        Geral.MsgBox(StringResources.GetCachedString(1275621300), MsgBoxStyle.Exclamation, String.Empty)
                        Visual.Forms.Foco(TextBoxSlot20, True, True) : Exit Sub
                    End If
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(TextBoxSlot20.Text), True, StringResources.GetCachedString(1276682617)) Then
                        Geral.MsgBox(StringResources.GetCachedString(1275621353), MsgBoxStyle.Exclamation, String.Empty)
                        Visual.Forms.Foco(TextBoxSlot20, True, True) : Exit Sub
                    End If
                    ' The column read here is the one that the FilterRadioOn value is saved into.
                    ' A target saved with the other radio selected stores 0 and is refused.
                    If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276682126), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(TextBoxSlot20.Text), False)) <> 1 Then
                        Geral.MsgBox(StringResources.GetCachedString(1275621325), MsgBoxStyle.Exclamation, String.Empty)
                        Visual.Forms.Foco(TextBoxSlot20, True, True) : Exit Sub
                    End If
                End If
                ' GetTotalTextBox gets the self-reference and existence checks, but no
                ' back-reference check like the one for GetEmailTextBox.
                If Val(GetTotalTextBox.Text) <> 0 Then
                    If Val(GetTotalTextBox.Text) = Val(KeyCodeBox.Text) Then
                        Geral.MsgBox(StringResources.GetCachedString(1275621125), MsgBoxStyle.Exclamation, String.Empty)
                        Visual.Forms.Foco(GetTotalTextBox, True, True) : Exit Sub
                    End If
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(GetTotalTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                        Geral.MsgBox(StringResources.GetCachedString(1275621245), MsgBoxStyle.Exclamation, String.Empty)
                        Visual.Forms.Foco(GetTotalTextBox, True, True) : Exit Sub
                    End If
                End If
                ' Each of the lookups below follows one pattern: zero means unset and is skipped,
                ' and any other number must exist in its own lookup table.
                If Val(GetPhoneTextBox.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) & Val(GetPhoneTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1275620518), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(GetPhoneTextBox, True, True) : Exit Sub
                End If
                If Val(GetAddressTextBox.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & Val(GetAddressTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1275620509), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(GetAddressTextBox, True, True) : Exit Sub
                End If
                If Val(GetTextSearch.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276727786), StringResources.GetCachedString(1276644309) & Val(GetTextSearch.Text), True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1276513989), MsgBoxStyle.Exclamation, String.Empty)
                    ' The grid tab is selected only if it is still in the tab control, so this
                    ' branch also works when that page has been removed.
                    If RecordTabs.TabPages.Contains(GetGridTabPage) Then
                        RecordTabs.SelectedTab = GetGridTabPage
                    End If
                    Visual.Forms.Foco(GetTextSearch, True, True) : Exit Sub
                End If
                If Val(GetFilterTextBox.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1276644309) & Val(GetFilterTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1275620384), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(GetFilterTextBox, True, True) : Exit Sub
                End If
                ' At least one of the three flags must be set. An Indeterminate state counts as
                ' set, because only Unchecked fails the test.
                If FlagCheckA.CheckState = CheckState.Unchecked And FlagCheckB.CheckState = CheckState.Unchecked And FlagCheckC.CheckState = CheckState.Unchecked Then
                    Geral.MsgBox(StringResources.GetCachedString(1275620380), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(FlagCheckA, True, True) : Exit Sub
                End If
                If Val(GetNotesTextBox.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & Val(GetNotesTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1275620424), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(GetNotesTextBox, True, True) : Exit Sub
                End If
                ' A reference text cannot be saved without a notes number, because the pair is
                ' validated together further down.
                If Trim(GetReferenceTextBox.Text) <> String.Empty And Val(GetNotesTextBox.Text) = 0 Then
                    Geral.MsgBox(StringResources.GetCachedString(1276525265), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(GetNotesTextBox, True, True) : Exit Sub
                End If
                ' Single quotes in the city text are doubled so that the text can sit inside a
                ' quoted SQL literal. The row must match both the text and the numeric value from
                ' GetStateTextBox.
                If Trim(GetCityTextBox.Text) <> String.Empty AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(GetCityTextBox.Text, "'", "''") & StringResources.GetCachedString(1277086302) & Val(GetStateTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1275620833), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(GetCityTextBox, True, True) : Exit Sub
                End If
                ' The same lookup table and criteria shape as the city check, here pairing
                ' GetTextName with the number in GetTextAlias.
                If Trim(GetTextName.Text) <> String.Empty AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & Replace(GetTextName.Text, "'", "''") & StringResources.GetCachedString(1277086302) & Val(GetTextAlias.Text), True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1275620809), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(GetTextName, True, True) : Exit Sub
                End If
                If Trim(GetReferenceTextBox.Text) <> String.Empty Then
                    Dim iNotes As Integer = CInt(Val(GetNotesTextBox.Text))
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276702072), StringResources.GetCachedString(1276872088) & iNotes & StringResources.GetCachedString(1276872175) & Replace(Trim(GetReferenceTextBox.Text), "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                        Geral.MsgBox(StringResources.GetCachedString(1275620660), MsgBoxStyle.Exclamation, String.Empty)
                        Visual.Forms.Foco(GetReferenceTextBox, True, True) : Exit Sub
                    End If
                End If
                ' Both EmailBox and DocNumberBox go through the email validator, with an empty
                ' second argument.
                If Not Validacoes.Verifica_Email(EmailBox.Text, String.Empty) Then
                    Geral.MsgBox(StringResources.GetCachedString(1276171006), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(EmailBox, True, True) : Exit Sub
                End If
                If Not Validacoes.Verifica_Email(DocNumberBox.Text, String.Empty) Then
                    Geral.MsgBox(StringResources.GetCachedString(1276170790), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(DocNumberBox, True, True) : Exit Sub
                End If
                ' Unchecking FlagCheckB is refused while a matching row for this key exists in the
                ' table named here.
                If FlagCheckB.CheckState = CheckState.Unchecked AndAlso AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1277005198) & Val(KeyCodeBox.Text) & StringResources.GetCachedString(1275619322), True, StringResources.GetCachedString(1276682617)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1275620680), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(FlagCheckB, True, True) : Exit Sub
                End If
                ' An empty TaxIdBox skips both checks. For example, "123.456.789-09" reduces to 11
                ' digits and is checked as a CPF, while 14 digits would be checked as a CNPJ.
                If TaxIdBox.Text <> String.Empty Then
                    ' A value longer than 11 characters is checked as a CNPJ, otherwise as a CPF.
                    ' The length is measured on the digits only.
                    If Len(Formatacao.So_Numeros(TaxIdBox.Text, False)) > 11 Then
                        If Not Validacoes.Verifica_CNPJ(Formatacao.So_Numeros(TaxIdBox.Text, False)) Then
                            Geral.MsgBox(StringResources.GetCachedString(1276958267), MsgBoxStyle.Exclamation, String.Empty)
                            Visual.Forms.Foco(TaxIdBox, True, True) : Exit Sub
                        End If
                    ElseIf Not Validacoes.Verifica_CPF(Formatacao.So_Numeros(TaxIdBox.Text, False)) Then
                        Geral.MsgBox(StringResources.GetCachedString(1276958312), MsgBoxStyle.Exclamation, String.Empty)
                        Visual.Forms.Foco(TaxIdBox, True, True) : Exit Sub
                    End If
                End If
                ' HasDuplicate receives a one-element array holding 0. When it reports a
                ' duplicate, the history tab is selected and the grid is focused, with no message
                ' shown here.
                If DetailGrid.HasDuplicate(New Integer(0) {}, StringResources.GetCachedString(1275619840), Nothing) Then
                    RecordTabs.SelectedTab = GetHistoryTabPage
                    Visual.Forms.Foco(DetailGrid, True, True) : Exit Sub
                End If
                ' iValue is reused as the row counter. Each row's column-0 value must exist in its
                ' table, and the message reports the zero-based row index together with the value.
                For iValue = 0 To DetailGrid.Rows - 1
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685218), StringResources.GetCachedString(1276644309) & Val(DetailGrid.TextMatrix(iValue, 0)), True, StringResources.GetCachedString(1276682617)) Then
                        RecordTabs.SelectedTab = GetHistoryTabPage
                        Geral.MsgBox(StringResources.GetCachedString(1275619957) & iValue & StringResources.GetCachedString(1275620274) & Val(DetailGrid.TextMatrix(iValue, 0)) & StringResources.GetCachedString(1276873227), MsgBoxStyle.Exclamation, String.Empty)
                        ' The current cell is moved to column 0 of the failing row, so that focus
                        ' lands on the value that was rejected.
                        DetailGrid.Row = iValue : DetailGrid.Col = 0
                        Visual.Forms.Foco(DetailGrid, True, True) : Exit Sub
                    End If
                Next
                ' The results of the two validators are joined, and the separator is added only
                ' when the first result is non-empty. Any text is shown as information only, and
                ' the save still goes ahead.
                sMessage = ValidateAndBuildMessage(False)
                sMessage = sMessage & If(sMessage = String.Empty, String.Empty, StringResources.GetCachedString(1276644990)) & ValidateSecondAndBuildMessage(False)
                If sMessage <> String.Empty Then
                    Geral.MsgBox(StringResources.GetCachedString(1276170761) & sMessage, MsgBoxStyle.Information, String.Empty)
                End If
                Me.Enabled = False
                ' When the info flag is gray and the key already exists, NewRecord is called with
                ' the lock checkbox temporarily checked. The checkbox is cleared again afterwards.
                If GetInfoFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(KeyCodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    DirectCast(GetLockButton, CheckBox).Checked = True
                    NewRecord(GetNewButton, Nothing)
                    DirectCast(GetLockButton, CheckBox).Checked = False
                End If
                ' The name array and the value array each hold 72 entries and are paired by
                ' position, so both must change together. Each tri-state flag fills two columns:
                ' Checked gives 1 and 0, Indeterminate gives 1 and 1, and Unchecked gives 0 and 0.
                ' The status column stores 9 for blocked, 1 for active and 0 otherwise. The record
                ' is matched on the key criteria, and the last text argument joins NoteBox and
                ' NameBox.
                bSaved = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276671940),
                    New String() {StringResources.GetCachedString(1277128426), StringResources.GetCachedString(1277124582), StringResources.GetCachedString(1276470696), StringResources.GetCachedString(1277119521),
                                  StringResources.GetCachedString(1276958633), StringResources.GetCachedString(1276839389), StringResources.GetCachedString(1275620280), StringResources.GetCachedString(1276872098),
                                  StringResources.GetCachedString(1276870051), StringResources.GetCachedString(1276868179), StringResources.GetCachedString(1276379048), StringResources.GetCachedString(1276838451),
                                  StringResources.GetCachedString(1276838424), StringResources.GetCachedString(1275620244), StringResources.GetCachedString(1276682126), StringResources.GetCachedString(1276644844),
                                  StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276837348), StringResources.GetCachedString(1276679439), StringResources.GetCachedString(1277120958),
                                  StringResources.GetCachedString(1277131077), StringResources.GetCachedString(1276990778), StringResources.GetCachedString(1276679450), StringResources.GetCachedString(1276838542),
                                  StringResources.GetCachedString(1275620331), StringResources.GetCachedString(1275620343), StringResources.GetCachedString(1276679521), StringResources.GetCachedString(1276679533),
                                  StringResources.GetCachedString(1276681375), StringResources.GetCachedString(1276870935), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276979125),
                                  StringResources.GetCachedString(1275620289), StringResources.GetCachedString(1275620307), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1275620131),
                                  StringResources.GetCachedString(1276470363), StringResources.GetCachedString(1276684804), StringResources.GetCachedString(1276681437), StringResources.GetCachedString(1276824611),
                                  StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276682164), StringResources.GetCachedString(1276839281), StringResources.GetCachedString(1276680353),
                                  StringResources.GetCachedString(1276861684), StringResources.GetCachedString(1276363594), StringResources.GetCachedString(1276363639), StringResources.GetCachedString(1275620151),
                                  StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1275620110), StringResources.GetCachedString(1276349492),
                                  StringResources.GetCachedString(1277136498), StringResources.GetCachedString(1277136455), StringResources.GetCachedString(1275620194), StringResources.GetCachedString(1275620201),
                                  StringResources.GetCachedString(1275620220), StringResources.GetCachedString(1275620174), StringResources.GetCachedString(1276838766), StringResources.GetCachedString(1276838139),
                                  StringResources.GetCachedString(1276837943), StringResources.GetCachedString(1277100764), StringResources.GetCachedString(1275620185), StringResources.GetCachedString(1277122613),
                                  StringResources.GetCachedString(1277122781), StringResources.GetCachedString(1277122577), StringResources.GetCachedString(1275619504), StringResources.GetCachedString(1275619475),
                                  StringResources.GetCachedString(1276958609), StringResources.GetCachedString(1277122969), StringResources.GetCachedString(1277072523), StringResources.GetCachedString(1276727786)},
                    New String() {CStr(If(GetCheckOptionB.Checked, 1, 0)),
                                  CStr(If(FilterRadioOff.Checked AndAlso GetCheckOptionA.Checked, 9, 0)),
                                  CStr(IssueDatePicker.Value),
                                  CStr(Val(GetEmailTextBox.Text)),
                                  CStr(Val(ExtraCodeBox.Text)),
                                  ReferenceBox.Text,
                                  TypeCombo.Text,
                                  Trim(GetReferenceTextBox.Text),
                                  CStr(Val(GetNotesTextBox.Text)),
                                  CStr(Val(GetPhoneTextBox.Text)),
                                  CStr(Val(IdBox.Text)),
                                  CStr(If(FlagCheckA.CheckState = CheckState.Unchecked, 0, 1)),
                                  CStr(If(FlagCheckB.CheckState = CheckState.Unchecked, 0, 1)),
                                  CStr(If(FlagCheckC.CheckState = CheckState.Unchecked, 0, 1)),
                                  CStr(If(FilterRadioOn.Checked, 1, 0)),
                                  CStr(Val(KeyCodeBox.Text)),
                                  NoteBox.Text,
                                  ShortNameBox.Text,
                                  NameBox.Text,
                                  GetTextCode.Text,
                                  TextBoxSlot37.Text,
                                  CStr(CheckBoxSlot35.Checked),
                                  CodeBox.Text,
                                  TextBoxSlot22.Text,
                                  UCase(Trim(TextBoxSlot23.Text)),
                                  CStr(SecondDatePicker.Value),
                                  ZipBox.Text,
                                  StateBox.Text,
                                  EmailBox.Text,
                                  DocNumberBox.Text,
                                  UCase(Trim(GetCityTextBox.Text)),
                                  CStr(Val(GetStateTextBox.Text)),
                                  UCase(Trim(GetTextName.Text)),
                                  CStr(Val(GetTextAlias.Text)),
                                  PhoneBox.Text,
                                  BirthPlaceBox.Text,
                                  ExtraBox.Text,
                                  DocBox.Text,
                                  DocIssuerBox.Text,
                                  CStr(StartDatePicker.Value),
                                  CStr(Val(GetNameTextBox.Text)),
                                  CityBox.Text,
                                  CStr(DateTimePickerSlot21.Value),
                                  TextBoxSlot36.Text,
                                  KindCombo.Text,
                                  CStr(If(FlagCheckB.CheckState = CheckState.Indeterminate, 1, 0)),
                                  CStr(If(FlagCheckA.CheckState = CheckState.Indeterminate, 1, 0)),
                                  CStr(If(FlagCheckC.CheckState = CheckState.Indeterminate, 1, 0)),
                                  CStr(Val(GetAddressTextBox.Text)),
                                  CStr(Val(GetFilterTextBox.Text)),
                                  CStr(Val(DueDayBox.Text)),
                                  CStr(Numeros.ValEx(GetTextDescription.Text, CType(0, Numeros.TiposNumerosValEx))),
                                  MotherNameBox.Text,
                                  CStr(ActiveCheck.Checked),
                                  CStr(Val(ComboBoxSlot18.Text)),
                                  CStr(Val(ComboBoxSlot19.Text)),
                                  CStr(Val(TextBoxSlot20.Text)),
                                  CStr(Val(GetTotalTextBox.Text)),
                                  TextBoxSlot46.Text,
                                  TextBoxSlot44.Text,
                                  TextBoxSlot42.Text,
                                  GetZipTextBox.Text,
                                  CStr(If(BlockedRadioButton.Checked, 9, If(GetActiveRadioButton.Checked, 1, 0))),
                                  ReportHelper.FormatTwoDecimalsMasked(CStr(Numeros.ValEx(AmountBox.Text, CType(0, Numeros.TiposNumerosValEx))), String.Empty),
                                  CStr(If(CheckOptionE.Checked, 1, 0)),
                                  CStr(If(GetCheckActive.Checked, 1, 0)),
                                  CStr(If(GetCheckOptionD.Checked, 1, 0)),
                                  CStr(If(GetCheckOptionC.Checked, 1, 0)),
                                  TaxIdBox.Text,
                                  Trim(RemarksBox.Text),
                                  CStr(Val(GetComboKind.Text)),
                                  CStr(Val(GetTextSearch.Text))},
                    StringResources.GetCachedString(1276644309) & Val(KeyCodeBox.Text), Not _hasAttachment, True,
                    StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False,
                    NoteBox.Text & If(NameBox.Text = String.Empty, String.Empty, StringResources.GetCachedString(1276644857) & NameBox.Text), String.Empty)
                ' Dependent data is written only when the main record was saved, and always under
                ' the same numeric key. Each address is stored under a different record kind:
                ' principal, billing and delivery.
                If bSaved Then
                    AppSession.Session.FieldValues.GetAddressService().SaveEndereco(EnderecoService.TipoEntidade.Cliente, CInt(Val(KeyCodeBox.Text)), _addressOne, EnderecoService.TipoRegistro.Principal)
                    AppSession.Session.FieldValues.GetAddressService().SaveEndereco(EnderecoService.TipoEntidade.Cliente, CInt(Val(KeyCodeBox.Text)), _addressTwo, EnderecoService.TipoRegistro.Cobranca)
                    AppSession.Session.FieldValues.GetAddressService().SaveEndereco(EnderecoService.TipoEntidade.Cliente, CInt(Val(KeyCodeBox.Text)), _addressThree, EnderecoService.TipoRegistro.Entrega)
                    ' The statement is built from the ComboBoxSlot19 value, this key and the
                    ' TextBoxSlot20 reference. It runs only when that referenced record exists.
                    If Val(TextBoxSlot20.Text) <> 0 AndAlso AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(TextBoxSlot20.Text), True, StringResources.GetCachedString(1276682617)) Then
                        AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275619571) & Val(ComboBoxSlot19.Text) & StringResources.GetCachedString(1275619544) & Val(KeyCodeBox.Text) & StringResources.GetCachedString(1275619368) & Val(TextBoxSlot20.Text), True, 0, False, String.Empty, String.Empty)
                    End If
                    ' The existing detail rows for this key are deleted and then re-inserted from
                    ' the grid, so the grid contents replace the stored set, and an empty grid
                    ' leaves none.
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276685236), StringResources.GetCachedString(1277005198) & Val(KeyCodeBox.Text) & StringResources.GetCachedString(1275618057), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                    For iValue = 0 To DetailGrid.Rows - 1
                        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276685236),
                            New String() {StringResources.GetCachedString(1276685207), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276630409)},
                            New Object() {Val(DetailGrid.TextMatrix(iValue, 0)), Val(KeyCodeBox.Text), StringResources.GetCachedString(1276648305)},
                            StringResources.GetCachedString(1276445844) & Val(DetailGrid.TextMatrix(iValue, 0)) & StringResources.GetCachedString(1277052218) & Val(KeyCodeBox.Text) & StringResources.GetCachedString(1275618057),
                            False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                    Next
                    ' When an active handle is set, the key is passed to its LiberarJanela method.
                    If AppSession.ActiveHandle IsNot Nothing Then
                        AppSession.ActiveHandle.LiberarJanela(CInt(Val(KeyCodeBox.Text)), False)
                    End If
                End If
                ' These steps run whether or not bSaved is true, so the attachment state and the
                ' alert icon always reflect the current key after a save attempt.
                UpdateAttachmentState()
                FormStateHelpers.SetAlertButtonIcon(AlertButton, CInt(Val(KeyCodeBox.Text)))
                Me.Enabled = True
                ' The flag is set to 0 after a successful save. A failed save sets it to 2 when
                ' the flag was gray and to 1 otherwise.
                GetInfoFlag.Signal(If(bSaved, CType(0, Visual.InfoFlag.Flags), If(GetInfoFlag.IsGray, CType(2, Visual.InfoFlag.Flags), CType(1, Visual.InfoFlag.Flags))))
            End If
        End If
    End Sub
End Class
