' Checks the form's entries against database lookups and, if every check passes, writes the header
' record and then replaces its detail rows with the rows of the item grid. SaveRecord runs one
' long chain of checks. Most failures show a message, hand the offending control to
' NORRARA.Visual.Forms.Foco and leave, so the first failing check stops the save and nothing is
' written. Flags taken from SearchTypeList and OperationTypeText decide which checks and which
' detail writes apply. The result of the header write is kept in CanPrint. That value controls the
' detail rewrite and the final StatusFlag signal, and the form stays disabled while the write
' runs.
Partial Public NotInheritable Class ClientRecordForm
    Inherits System.Windows.Forms.Form

#Region "Rotina Salvar: Grava Registro"

    ''' <summary>
    ''' autoConfirm only matters in the first gate. When it is True and the logged-in role is
    ''' Operador, the AccessControl.CheckAccess prompt is skipped. Otherwise the save goes on only
    ''' if CheckAccess returns True.
    ''' </summary>
    Public Sub SaveRecord(ByVal autoConfirm As Boolean)

        'D E C L A R A Ç Ã O    D E   V A R I Á V E I S

        Dim rowIndex As Integer
        ' TBExecutaSql fills this recordset in the date checks below, and its values are then read
        ' into the information message. It is set back to Nothing only on the path that reaches
        ' the write.
        Dim recordset As NORRARA.Dados.Recordset = Nothing
        Dim typeOneOrTwo As Boolean
        Dim parentCode As String = String.Empty
        Dim fieldCaption As String = String.Empty
        ' Short because the status is read from the database through Val and then CShort. It is
        ' tested against 1, 3 and 4 and passed to StatusCatalog.StatusLabel as a StatusCode.
        Dim itemStatus As Short

        ' CanPrint is cleared first so that every early Exit Sub leaves it False. Only the result
        ' of the header write can set it True again.
        CanPrint = False
        ' Val reads the leading number of the list text, so "2 - x" gives 2 and an empty text
        ' gives 0. SearchTypeList "1" makes typeOneOrTwo True and typeTwo False, "2" makes both
        ' True, and "0" makes both False.
        typeOneOrTwo = Val(SearchTypeList.Text) = 1 OrElse Val(SearchTypeList.Text) = 2
        Dim typeTwo As Boolean = Val(SearchTypeList.Text) = 2

        'R O T I N A    D E    V A L I D A C A O

        If autoConfirm And AppSession.Session.Logger.GetUserRole() = UserRole.Operador OrElse AccessControl.CheckAccess(StringResources.GetCachedString(1276646129), StringResources.GetCachedString(1276644140), DialogMode.Question, True, String.Empty, False) Then
            ' Campos and the one-element TextBox array are matched by position.
            ' ValidateRequiredFields checks GetAutoSearchTextBox against the single cached
            ' caption.
            Dim Campos() As String = {StringResources.GetCachedString(1276819967)}
            Dim itemChecked As Boolean
            Dim hours As Double
            If FormStateHelpers.ValidateRequiredFields(Campos, New NORRARA.Visual.TextBox() {GetAutoSearchTextBox}, True) Then
                ' Val yields 0 for empty or non-numeric text, so this rejects blank, zero and
                ' negative codes alike before any database lookup uses them.
                If Val(GetAutoSearchTextBox.Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276819932), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(GetAutoSearchTextBox, True, True)
                    Exit Sub
                End If
                ' The numeric code is appended to the criterion through Val, so it needs no
                ' quoting. Free text fields below go through Replace instead.
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276928440), StringResources.GetCachedString(1276823411) & Val(FilterTimerBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275728399), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(FilterTimerBox, True, True)
                    Exit Sub
                End If
                ' The field read for this code must equal exactly 1. An empty read gives Val 0 and
                ' is rejected too.
                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1275728453), StringResources.GetCachedString(1276928440), StringResources.GetCachedString(1276823411) & Val(FilterTimerBox.Text), False)) <> 1 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275728476), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(FilterTimerBox, True, True)
                    Exit Sub
                End If
                ' Replace doubles every apostrophe so the typed name can sit inside a quoted SQL
                ' string literal without ending it early.
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(FilterNameBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276632609), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(FilterNameBox, True, True)
                    Exit Sub
                End If
                ' SearchFilterBox is looked up in a different table depending on the type. For
                ' types 1 and 2 it must exist and its flag field must not be 1. For other types it
                ' must exist in another table.
                If typeOneOrTwo Then
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(SearchFilterBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275728876), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(SearchFilterBox, True, True)
                        Exit Sub
                    End If
                    ' The sense here is the reverse of the check above: a flag value of 1 blocks
                    ' the save. The message shows the typed SearchFilterBox text between two
                    ' cached strings.
                    If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(SearchFilterBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)) = 1 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275728860) & SearchFilterBox.Text & StringResources.GetCachedString(1275728641), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(SearchFilterBox, True, True)
                        Exit Sub
                    End If
                    ' fieldCaption is set on both branches and used later as the label passed to
                    ' ValidateRecordStatus and inside the message about GetFilterTextBox.
                    fieldCaption = StringResources.GetCachedString(1275728665)
                Else
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276758107), StringResources.GetCachedString(1276648071) & Replace(SearchFilterBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275728717), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(SearchFilterBox, True, True)
                        Exit Sub
                    End If
                    ' The caption depends on FilterCodeText being both enabled and visible. A
                    ' disabled or hidden FilterCodeText selects the other cached caption.
                    fieldCaption = If(CType(FilterCodeText, Control).Enabled And CType(FilterCodeText, Control).Visible, StringResources.GetCachedString(1275728054), StringResources.GetCachedString(1276825204))
                End If
                ' Each value was checked alone above. These two lookups check that the combination
                ' exists: first FilterTimerBox with FilterNameBox, then all three with
                ' SearchFilterBox.
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1275728013), StringResources.GetCachedString(1276823411) & Val(FilterTimerBox.Text) & StringResources.GetCachedString(1276857679) & Replace(FilterNameBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275728104), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(FilterNameBox, True, True)
                    Exit Sub
                End If
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276760150), StringResources.GetCachedString(1276823411) & Val(FilterTimerBox.Text) & StringResources.GetCachedString(1276857679) & Replace(FilterNameBox.Text, "'", "''") & StringResources.GetCachedString(1275727908) & Replace(SearchFilterBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275727935), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(SearchFilterBox, True, True)
                    Exit Sub
                End If
                ' No message is raised in this method when ValidateRecordStatus returns False.
                ' Only the focus is moved, since the call receives fieldCaption for its own use.
                If Not AccountingRules.ValidateRecordStatus(CInt(Val(GetFilterTextBox.Text)), True, True, TriState.UseDefault, fieldCaption) Then
                    NORRARA.Visual.Forms.Foco(GetFilterTextBox, True, True)
                    Exit Sub
                End If
                ' AndAlso keeps the extra table read from running for other types. The record
                ' named by GetFilterTextBox must carry a field value of exactly 1.
                If typeOneOrTwo AndAlso Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1275727958), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(GetFilterTextBox.Text), False)) <> 1 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275728305) & fieldCaption & StringResources.GetCachedString(1275728263), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(GetFilterTextBox, True, True)
                    Exit Sub
                End If
                ' Only type 2 has a parent code. It is read from the SearchFilterBox record and
                ' trimmed, so a blank or whitespace-only value counts as missing.
                If typeTwo Then
                    parentCode = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1275728325), StringResources.GetCachedString(1276758107), StringResources.GetCachedString(1276648071) & Replace(SearchFilterBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False))
                    If parentCode = String.Empty Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275728347) & SearchFilterBox.Text & StringResources.GetCachedString(1275728183), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(SearchFilterBox, True, True)
                        Exit Sub
                    End If
                    ' The parent goes through the same flag-field test as SearchFilterBox itself.
                    ' The message names both the parent code and the typed text.
                    If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(parentCode, "'", "''") & StringResources.GetCachedString(1276645316), False)) = 1 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275728860) & parentCode & StringResources.GetCachedString(1275728246) & SearchFilterBox.Text & StringResources.GetCachedString(1275728641), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(SearchFilterBox, True, True)
                        Exit Sub
                    End If
                End If
                If typeOneOrTwo Then
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(LinkNameText.Text), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275728216), MsgBoxStyle.Exclamation, String.Empty)
                        ' The page with LinkNameText is selected, and DoEvents lets the tab switch
                        ' be processed before focus is handed to a control on that page. The same
                        ' pattern is repeated for every check on that page.
                        MainTabs.SelectedIndex = 2
                        Application.DoEvents()
                        NORRARA.Visual.Forms.Foco(LinkNameText, True, True)
                        Exit Sub
                    End If
                    ' The LinkNameText record must exist, must have one field equal to 1, and must
                    ' not have another field equal to 1. The checks run in that order, so a
                    ' missing record never reaches the field reads.
                    If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276838424), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(LinkNameText.Text), False)) <> 1 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275731611), MsgBoxStyle.Exclamation, String.Empty)
                        MainTabs.SelectedIndex = 2
                        Application.DoEvents()
                        NORRARA.Visual.Forms.Foco(LinkNameText, True, True)
                        Exit Sub
                    End If
                    If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276363594), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(LinkNameText.Text), False)) = 1 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275731679), MsgBoxStyle.Exclamation, String.Empty)
                        MainTabs.SelectedIndex = 2
                        Application.DoEvents()
                        NORRARA.Visual.Forms.Foco(LinkNameText, True, True)
                        Exit Sub
                    End If
                End If
                ' LinkFilterBox is checked only when the type is 1 or 2 and the operation type is
                ' also 1 or 2. Its status is validated first, and then a field must equal 1.
                If typeOneOrTwo AndAlso (Val(OperationTypeText.Text) = 1 Or Val(OperationTypeText.Text) = 2) Then
                    If Not AccountingRules.ValidateRecordStatus(CInt(Val(LinkFilterBox.Text)), True, True, TriState.UseDefault, StringResources.GetCachedString(1275731566)) Then
                        MainTabs.SelectedIndex = 2
                        Application.DoEvents()
                        NORRARA.Visual.Forms.Foco(LinkFilterBox, True, True)
                        Exit Sub
                    End If
                    If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1275727958), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(LinkFilterBox.Text), False)) <> 1 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275731872), MsgBoxStyle.Exclamation, String.Empty)
                        MainTabs.SelectedIndex = 2
                        Application.DoEvents()
                        NORRARA.Visual.Forms.Foco(LinkFilterBox, True, True)
                        Exit Sub
                    End If
                End If
                ' This block runs only for type 0 with operation 1 or 2, and only when
                ' AccountingRules.IsFeatureEnabled2 returns True. Then GetSearchTextBox must be
                ' positive, must exist, and must not have its flag field equal to 1.
                If Val(SearchTypeList.Text) = 0 AndAlso (Val(OperationTypeText.Text) = 1 OrElse Val(OperationTypeText.Text) = 2) AndAlso AccountingRules.IsFeatureEnabled2() Then
                    If Val(GetSearchTextBox.Text) <= 0 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275731951), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(GetSearchTextBox, True, True)
                        Exit Sub
                    End If
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(GetSearchTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277016820), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(GetSearchTextBox, True, True)
                        Exit Sub
                    End If
                    If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277016626), StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(GetSearchTextBox.Text), False)) = 1 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277016636), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(GetSearchTextBox, True, True)
                        Exit Sub
                    End If
                End If
                ' The Enabled state decides the rule here, with visibility not considered. When
                ' FilterCodeText is enabled, its code must exist and must pair with the
                ' GetFilterTextBox code in a second table.
                If CType(FilterCodeText, Control).Enabled Then
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276759792), StringResources.GetCachedString(1276644309) & Val(FilterCodeText.Text), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275731733), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(FilterCodeText, True, True)
                        Exit Sub
                    End If
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276759260), StringResources.GetCachedString(1275731833) & Val(FilterCodeText.Text) & StringResources.GetCachedString(1275731784) & Val(GetFilterTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275731805), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(GetFilterTextBox, True, True)
                        Exit Sub
                    End If
                End If
                ' For types other than 1 and 2, a flag on the SearchFilterBox record picks the
                ' pairing to verify. Flag 1 requires a GetFilterTextBox and SearchFilterBox pair.
                ' Any other value requires a FilterCodeText and SearchFilterBox pair.
                If Not typeOneOrTwo AndAlso Not typeTwo Then
                    If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1275731182), StringResources.GetCachedString(1276758107), StringResources.GetCachedString(1276648071) & Replace(SearchFilterBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)) = 1 Then
                        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276759426), StringResources.GetCachedString(1276682519) & Val(GetFilterTextBox.Text) & StringResources.GetCachedString(1275728561) & Replace(SearchFilterBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275731143), MsgBoxStyle.Exclamation, String.Empty)
                            NORRARA.Visual.Forms.Foco(GetFilterTextBox, True, True)
                            Exit Sub
                        End If
                    ElseIf Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276759378), StringResources.GetCachedString(1275731833) & Val(FilterCodeText.Text) & StringResources.GetCachedString(1275728561) & Replace(SearchFilterBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275730952), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(FilterCodeText, True, True)
                        Exit Sub
                    End If
                End If
                ' The date, amount and overlap checks apply only to operation types 1 and 2. For
                ' other operation types, hours and the two detail boxes are cleared before the
                ' write.
                If Val(OperationTypeText.Text) = 1 OrElse Val(OperationTypeText.Text) = 2 Then
                    If EndDatePicker.Value < StartDatePicker.Value Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276825559), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(EndDatePicker, True, True)
                        Exit Sub
                    End If
                    ' The time fields are compared only when both dates are equal. For example,
                    ' start and end on the same day with a start time of 14:00 and an end time of
                    ' 09:00 is rejected, while an end date a day later passes.
                    If EndDatePicker.Value = StartDatePicker.Value And CType(EndDateField, DateTimePicker).Value < CType(StartDateField, DateTimePicker).Value Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276825367), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(EndDatePicker, True, True)
                        Exit Sub
                    End If
                    ' Both boxes go through ValEx and then Val before comparing. The save is
                    ' blocked when DetailAmountBox holds less than DetailNotesBox.
                    If Val(NORRARA.Numeros.ValEx(DetailAmountBox.Text)) < Val(NORRARA.Numeros.ValEx(DetailNotesBox.Text)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275731017), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(DetailAmountBox, True, True)
                        Exit Sub
                    End If
                    ' This query is built from the end date, the amount and both codes. When it
                    ' returns rows, an Information message is shown from the first recordset
                    ' values, but the save still goes on. The second query runs only when the
                    ' first returns nothing.
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275731424) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) & StringResources.GetCachedString(1275731255) & NORRARA.Numeros.ValExStr(DetailAmountBox.Text, True) & StringResources.GetCachedString(1275731212) & Val(GetAutoSearchTextBox.Text) & StringResources.GetCachedString(1275731296) & Val(FilterCodeText.Text), recordset, String.Empty, True, String.Empty, False) > 0 Then
                        ' NewLateBinding.LateGet calls a shared member of NORRARA.Numeros and
                        ' NORRARA.Formatacao by a name held in cached strings. So the formatting
                        ' members are chosen at run time, and a wrong name fails only when this
                        ' message is built.
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275731316) & Val(recordset.Value(StringResources.GetCachedString(1276644844))) & StringResources.GetCachedString(1275730611) &
                            Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {recordset.Value(StringResources.GetCachedString(1275730627))}, Nothing, Nothing, Nothing) &
                            StringResources.GetCachedString(1275730646) &
                            Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {recordset.Value(StringResources.GetCachedString(1276824596)), NORRARA.Formatacao.FormatoDatas.DataHora}, Nothing, Nothing, Nothing) &
                            StringResources.GetCachedString(1276644587) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1275730475), MsgBoxStyle.Information, String.Empty)
                    Else
                        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275730446) & AppSession.GetDatabase().CDataDB(CStr(EndDatePicker.Value), True) & StringResources.GetCachedString(1275730525) & NORRARA.Numeros.ValExStr(DetailAmountBox.Text, True) & StringResources.GetCachedString(1275731212) & Val(GetAutoSearchTextBox.Text) & StringResources.GetCachedString(1275731296) & Val(FilterCodeText.Text), recordset, String.Empty, True, String.Empty, False) > 0 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275731316) & Val(recordset.Value(StringResources.GetCachedString(1276644844))) & StringResources.GetCachedString(1275730874) & NORRARA.Numeros.ValExStr(CStr(recordset.Value(StringResources.GetCachedString(1275730627))), False) & StringResources.GetCachedString(1275730891) &
                                Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {recordset.Value(StringResources.GetCachedString(1276824596)), NORRARA.Formatacao.FormatoDatas.DataHora}, Nothing, Nothing, Nothing) &
                                StringResources.GetCachedString(1276644587) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1275730475), MsgBoxStyle.Information, String.Empty)
                        End If
                    End If
                End If
                ' Each grid row is checked in order, and the first bad row stops the save. With
                ' zero rows the loop body never runs and the save continues. The message text
                ' contains the zero-based loop index.
                If Val(OperationTypeText.Text) = 1 Or Val(OperationTypeText.Text) = 2 Then
                    For rowIndex = 0 To ItemsGrid.Rows - 1
                        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(ItemsGrid.TextMatrix(rowIndex, 0), "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277016677) & rowIndex & StringResources.GetCachedString(1276686285), MsgBoxStyle.Exclamation, String.Empty)
                            MainTabs.SelectedIndex = 0
                            ItemsGrid.Row = rowIndex
                            ItemsGrid.Col = 0
                            NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                            Exit Sub
                        End If
                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(ItemsGrid.TextMatrix(rowIndex, 0), "'", "''") & StringResources.GetCachedString(1276645316), False)) = 1 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277016660) & rowIndex & StringResources.GetCachedString(1277017018), MsgBoxStyle.Exclamation, String.Empty)
                            MainTabs.SelectedIndex = 0
                            ItemsGrid.Row = rowIndex
                            ItemsGrid.Col = 0
                            NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                            Exit Sub
                        End If
                        ' Column 4 goes through ValEx and must be above zero. The same value is
                        ' later passed to CheckStockAvailable and written as the detail row's
                        ' quantity.
                        If NORRARA.Numeros.ValEx(ItemsGrid.TextMatrix(rowIndex, 4)) <= 0 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277017058) & rowIndex & StringResources.GetCachedString(1276686285), MsgBoxStyle.Exclamation, String.Empty)
                            MainTabs.SelectedIndex = 0
                            ItemsGrid.Row = rowIndex
                            ItemsGrid.Col = 4
                            NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                            Exit Sub
                        End If
                        ' Only item statuses 1, 3 and 4 are accepted. Any other value, including 0
                        ' from an empty read, blocks the save, and StatusLabel supplies the status
                        ' name for the message.
                        itemStatus = CShort(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(Trim(ItemsGrid.TextMatrix(rowIndex, 0)), "'", "''") & StringResources.GetCachedString(1276645316), False)))
                        If Not (itemStatus = 1) And Not (itemStatus = 3) And Not (itemStatus = 4) Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277017045) & rowIndex & StringResources.GetCachedString(1277016892) & StatusCatalog.StatusLabel(CType(itemStatus, StatusCode)) & StringResources.GetCachedString(1275730908), MsgBoxStyle.Exclamation, String.Empty)
                            MainTabs.SelectedIndex = 0
                            ItemsGrid.Row = rowIndex
                            ItemsGrid.Col = 0
                            NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                            Exit Sub
                        End If
                        ' The trimmed column 0 code, the column 4 quantity, the column 3 text, the
                        ' end date and the GetSearchTextBox code are passed to
                        ' CheckStockAvailable. When it returns False, only the grid cell is
                        ' selected and focused here.
                        If Not AccountingRules.CheckStockAvailable(Trim(ItemsGrid.TextMatrix(rowIndex, 0)), NORRARA.Numeros.ValEx(ItemsGrid.TextMatrix(rowIndex, 4)), ItemsGrid.TextMatrix(rowIndex, 3), EndDatePicker.Value, CInt(Val(GetSearchTextBox.Text))) Then
                            ItemsGrid.Row = rowIndex
                            ItemsGrid.Col = 0
                            NORRARA.Visual.Forms.Foco(ItemsGrid, True, True)
                            Exit Sub
                        End If
                    Next
                End If
                ' This applies to operation 1 when DetailDescriptionBox is zero or less. If
                ' ActiveCheck is checked, the save is blocked outright. Otherwise, when CanDelete
                ' is False, the prompt must return True for the save to go on.
                If Val(OperationTypeText.Text) = 1 AndAlso NORRARA.Numeros.ValEx(DetailDescriptionBox.Text) <= 0 Then
                    If ActiveCheck.Checked Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275730799), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(DetailDescriptionBox, True, True)
                        Exit Sub
                    End If
                    If Not CanDelete AndAlso Not NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1275730764), MsgBoxStyle.OkOnly, String.Empty) Then
                        NORRARA.Visual.Forms.Foco(DetailDescriptionBox, True, True)
                        Exit Sub
                    End If
                End If

                'R O T I N A   G R A V A

                If Not (StatusFlag.IsGray Or Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1275728630), StringResources.GetCachedString(1276644309) & Val(GetAutoSearchTextBox.Text) & StringResources.GetCachedString(1276824829) & Val(FilterTimerBox.Text), True, StringResources.GetCachedString(1276682617))) OrElse Not (AppHelpers.LoadNumericField(CInt(Val(FilterTimerBox.Text)), FilterNameBox.Text, SearchFilterBox.Text) <= 0) Then
                    ' The form is disabled for the whole write and enabled again after the detail
                    ' rows and StatusFlag are handled.
                    Me.Enabled = False
                    ' When StatusFlag is gray but a header already exists,
                    ' ResetForNewRecord(False) runs while GetLockButton is checked, and the lock
                    ' is cleared right after it.
                    If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1275728630), StringResources.GetCachedString(1276644309) & Val(GetAutoSearchTextBox.Text) & StringResources.GetCachedString(1276824829) & Val(FilterTimerBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                        CType(GetLockButton, CheckBox).Checked = True
                        ResetForNewRecord(False)
                        CType(GetLockButton, CheckBox).Checked = False
                    End If
                    If Val(OperationTypeText.Text) = 1 Or Val(OperationTypeText.Text) = 2 Then
                        ' Hours come from the start and end date and time through
                        ' FormatTimeDifference, then ConvHoraDecimal, then ValEx. Other operation
                        ' types store 0 hours.
                        hours = NORRARA.Numeros.ValEx(NORRARA.DataHora.ConvHoraDecimal(AppHelpers.FormatTimeDifference(StartDatePicker.Value, StartDateField.GetTime(), EndDatePicker.Value, EndDateField.GetTime(), True, False), False, False, String.Empty))
                    Else
                        hours = 0
                        DetailDescriptionBox.Text = String.Empty
                        DetailAmountBox.Text = String.Empty
                    End If
                    ' The name array and the value array are matched by position and both hold 22
                    ' entries, so a column added to one must be added at the same index in the
                    ' other. The criterion uses the same two codes as the existence test above,
                    ' and the Boolean result becomes CanPrint.
                    CanPrint = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1275728630),
                        New String() {StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1275729962), StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276857092), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276685353), StringResources.GetCachedString(1276645170), StringResources.GetCachedString(1275729982), StringResources.GetCachedString(1275730627), StringResources.GetCachedString(1276824581), StringResources.GetCachedString(1276824596), StringResources.GetCachedString(1276824679), StringResources.GetCachedString(1276824694), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276824993), StringResources.GetCachedString(1275729933), StringResources.GetCachedString(1275730023), StringResources.GetCachedString(1275730037), StringResources.GetCachedString(1275730002)},
                        New String() {CStr(Val(GetSearchTextBox.Text)),
                                      Trim(HistoryText.Text),
                                      CStr(Val(GetAutoSearchTextBox.Text)),
                                      CStr(Val(FilterTimerBox.Text)),
                                      FilterNameBox.Text,
                                      SearchFilterBox.Text,
                                      ReportHelper.FormatUnitCell(DetailDescriptionBox.Text, String.Empty, True),
                                      CStr(Val(FilterCodeText.Text)),
                                      CStr(Val(GetFilterTextBox.Text)),
                                      CStr(NORRARA.Numeros.ValEx(DetailNotesBox.Text)),
                                      CStr(NORRARA.Numeros.ValEx(DetailAmountBox.Text)),
                                      CStr(StartDatePicker.Value),
                                      CStr(EndDatePicker.Value),
                                      CStr(NORRARA.DataHora.ConvHoraDecimal(StartDateField.GetTime(), False, True, String.Empty)),
                                      CStr(NORRARA.DataHora.ConvHoraDecimal(EndDateField.GetTime(), False, True, String.Empty)),
                                      SearchTabText.Text,
                                      CStr(Val(OperationTypeText.Text)),
                                      CStr(hours),
                                      CStr(ActiveCheck.Checked),
                                      CStr(Val(SearchTypeList.Text)),
                                      CStr(Val(LinkFilterBox.Text)),
                                      CStr(Val(LinkNameText.Text))},
                        StringResources.GetCachedString(1276644309) & Val(GetAutoSearchTextBox.Text) & StringResources.GetCachedString(1276824829) & Val(FilterTimerBox.Text),
                        Not CanDelete, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                    ' Detail work runs only after a successful header write. A failed write leaves
                    ' the existing detail rows untouched.
                    If CanPrint Then
                        ' DeleteRecordByKey gets a key built from the literal 6 and the two codes.
                        ' Then every detail row for the FilterTimerBox and GetAutoSearchTextBox
                        ' pair is deleted from the table that the loop below writes to.
                        AccountingRules.DeleteRecordByKey(StringResources.GetCachedString(1277015593) & 6 & StringResources.GetCachedString(1277015612) & Val(FilterTimerBox.Text) & StringResources.GetCachedString(1276641373) & Val(GetAutoSearchTextBox.Text) & StringResources.GetCachedString(1277015578), True)
                        ' The rows are deleted first because the loop below only writes the rows
                        ' currently in the grid. Without this delete, rows removed from the grid
                        ' since an earlier save would stay in the table.
                        AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276760646), StringResources.GetCachedString(1276823411) & Val(FilterTimerBox.Text) & StringResources.GetCachedString(1275728440) & Val(GetAutoSearchTextBox.Text), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                        ' The detail rows are rewritten only for operation types 1 and 2 when the
                        ' type is neither 1 nor 2. In all other cases the delete above still
                        ' removes the old detail rows and none are written back.
                        If (Val(OperationTypeText.Text) = 1 Or Val(OperationTypeText.Text) = 2) And Not (typeOneOrTwo Or typeTwo) Then
                            ' The header's ValidateAndSaveRecord call runs when StartDateLabel.Tag
                            ' is 1, when the label is visible, or when ActiveCheck is checked. Its
                            ' numeric key argument is ValEx of the two codes joined by a cached
                            ' string.
                            If Val(StartDateLabel.Tag) = 1 Or StartDateLabel.Visible Or ActiveCheck.Checked Then
                                AccountingRules.ValidateAndSaveRecord(StringResources.GetCachedString(1275730340), NORRARA.Numeros.ValEx(DetailDescriptionBox.Text), FilterNameBox.Text, String.Empty, String.Empty, True, RecordKind.Appointment, String.Empty, NORRARA.Numeros.ValEx(Val(FilterTimerBox.Text) & StringResources.GetCachedString(1276641373) & Val(GetAutoSearchTextBox.Text)), 0, EndDatePicker.Value, True, True, False, CInt(Val(GetSearchTextBox.Text)), 0)
                            End If
                            ' Each row is written with a sequence number equal to its grid index
                            ' plus 1, so the first row gets 1. The same number ends the row's
                            ' criterion, which keeps each row's key unique within the record.
                            For rowIndex = 0 To ItemsGrid.Rows - 1
                                ' The check state of column 7 is stored as 1 or 0. It also chooses
                                ' which cached string is passed to ValidateAndSaveRecord for the
                                ' row, and it is passed again as that call's Boolean argument.
                                itemChecked = ItemsGrid.CellChecked(rowIndex, 7)
                                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276760646),
                                    New String() {StringResources.GetCachedString(1276989734), StringResources.GetCachedString(1276847129), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1275730309), StringResources.GetCachedString(1276843739), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276639102)},
                                    New Object() {rowIndex + 1, Trim(ItemsGrid.TextMatrix(rowIndex, 5)), Val(FilterTimerBox.Text), Val(GetAutoSearchTextBox.Text), ItemsGrid.TextMatrix(rowIndex, 0), ItemsGrid.TextMatrix(rowIndex, 2), UCase(Trim(ItemsGrid.TextMatrix(rowIndex, 3))), NORRARA.Numeros.ValEx(ItemsGrid.TextMatrix(rowIndex, 4)), FilterNameBox.Text, If(itemChecked, 1, 0)},
                                    StringResources.GetCachedString(1276823411) & Val(FilterTimerBox.Text) & StringResources.GetCachedString(1275728440) & Val(GetAutoSearchTextBox.Text) & StringResources.GetCachedString(1276989803) & (rowIndex + 1),
                                    False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                                ' Each row makes its own ValidateAndSaveRecord call with the row's
                                ' quantity, its code and its trimmed, upper-cased column 3 text.
                                ' The call also gets the same record key, end date and
                                ' GetSearchTextBox code as the header.
                                AccountingRules.ValidateAndSaveRecord(If(itemChecked, StringResources.GetCachedString(1275730429), StringResources.GetCachedString(1275730326)), NORRARA.Numeros.ValEx(ItemsGrid.TextMatrix(rowIndex, 4)), ItemsGrid.TextMatrix(rowIndex, 0), UCase(Trim(ItemsGrid.TextMatrix(rowIndex, 3))), String.Empty, itemChecked, RecordKind.Appointment, String.Empty, NORRARA.Numeros.ValEx(Val(FilterTimerBox.Text) & StringResources.GetCachedString(1276641373) & Val(GetAutoSearchTextBox.Text)), 0, EndDatePicker.Value, True, True, False, CInt(Val(GetSearchTextBox.Text)), 0)
                            Next
                        End If
                    End If
                    Me.Enabled = True
                    ' The flag shows Ok after a successful write. After a failed write it shows
                    ' Aviso when StatusFlag was already gray, and Erro otherwise.
                    StatusFlag.Signal(If(CanPrint, NORRARA.Visual.InfoFlag.Flags.Ok, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Aviso, NORRARA.Visual.InfoFlag.Flags.Erro)))
                    recordset = Nothing
                End If
            End If
        End If

    End Sub
#End Region

End Class
