' Edits one record identified by a numeric key in KeyCodeBox and a text code in CodeEntryBox,
' reading and writing it through the database object from AppSession.GetDatabase. Changing the key
' looks up that key's name and category, rebuilds the type list and kind-dependent controls, then
' runs the new-code logic. Setting a new code fills CodeEntryBox, whose change handler re-reads
' the record and either loads every field or resets them to defaults. Checkbox and combo handlers
' show, hide, lock and clear dependent boxes, and UpdateDueCheck must run before UpdateDueControls
' because the second reads the DueCheck state the first sets. StatusFlag is signalled green when a
' row is loaded or saved, red when none is found or one is deleted, and gray for a fresh entry.
Imports NORRARA

Partial Public NotInheritable Class RecordEditForm15

    ''' <summary>
    ''' Only runs while the combo is enabled, so it stays idle while Initialize refills the list and
    ''' acts once Initialize re-enables it and selects index 2. Val takes the leading number of the
    ''' item text, so an item starting with 1 or 2 unlocks and shows the start day and start value
    ''' boxes, while any other number, or text with no leading digits (Val gives 0), hides them.
    ''' </summary>
    Private Sub PeriodicityCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PeriodicityCombo.SelectedIndexChanged
        '
        If PeriodicityCombo.Enabled Then
            Select Case Val(PeriodicityCombo.Text)
                Case 1
                    StartDayBox.ReadOnly = False
                    ' KeyCodeBox's background serves as the reference colour for an editable box,
                    ' so unlocked boxes match the rest of the form.
                    StartDayBox.BackColor = KeyCodeBox.BackColor
                    StartValueBox.ReadOnly = False
                    StartValueBox.BackColor = KeyCodeBox.BackColor
                    StartDayBox.Visible = True
                    ObservationLabel.Visible = True
                    StartValueBox.Visible = True
                Case 2
                    StartDayBox.ReadOnly = False
                    StartDayBox.BackColor = KeyCodeBox.BackColor
                    StartValueBox.ReadOnly = False
                    StartValueBox.BackColor = KeyCodeBox.BackColor
                    StartDayBox.Visible = True
                    ObservationLabel.Visible = True
                    StartValueBox.Visible = True
                ' The boxes are cleared as well as hidden, so SaveButton_Click's Val and ValEx
                ' calls store 0 for them instead of a stale value left from an earlier
                ' periodicity.
                Case Else
                    StartDayBox.Visible = False
                    ObservationLabel.Visible = False
                    StartValueBox.Visible = False
                    StartDayBox.ReadOnly = True
                    StartDayBox.BackColor = SystemColors.Control
                    StartDayBox.Text = String.Empty
                    StartValueBox.ReadOnly = True
                    StartValueBox.BackColor = SystemColors.Control
                    StartValueBox.Text = String.Empty
            End Select
        End If
        '
    End Sub

    ''' <summary>
    ''' A type whose leading number is 0 shows the details tab only when GetDocumentKind is nonzero,
    ''' because CBool turns any nonzero kind into True. Every other type always shows it.
    ''' UpdateDueCheck is called first because UpdateDueControls reads the DueCheck state that it
    ''' sets.
    ''' </summary>
    Private Sub TypeCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TypeCombo.SelectedIndexChanged
        '
        If Val(TypeCombo.Text) = 0 Then
            Visual.Forms.ExibeTab(MainTabs, DetailsTab, CBool(GetDocumentKind()), 1)
        Else
            Visual.Forms.ExibeTab(MainTabs, DetailsTab, True, 1)
        End If
        UpdateDueCheck()
        UpdateDueControls()
        '
    End Sub

    ''' <summary>
    ''' Each call reads one field of the row matching the current key, so the result follows
    ''' KeyCodeBox and costs a database read every time. Val then CInt turn the text into the enum
    ''' value, e.g. "3" gives 3, and an empty or non-numeric result gives 0.
    ''' </summary>
    Private Function GetDocumentKind() As DocumentKind
        Return CType(CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276872109), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & Val(KeyCodeBox.Text), False))), DocumentKind)
    End Function

    ''' <summary>
    ''' For the Other kind, the status is reset to the first item and the scheduling, alert,
    ''' reminder and active controls are hidden and unchecked, so a save writes False and 0 for
    ''' them.
    ''' </summary>
    Private Sub UpdateKindControls()
        '
        If GetDocumentKind() = DocumentKind.Other Then
            ' Unchecking AlertCheck and ReminderCheck below also fires their handlers, which lock
            ' their day boxes. The texts are still cleared here explicitly.
            StatusCombo.SelectedIndex = 0
            StatusCombo.Enabled = False
            ScheduledCheck.Visible = False
            ScheduledCheck.Checked = False
            AlertCheck.Visible = False
            AlertCheck.Checked = False
            AlertDaysBox.Visible = False
            AlertDaysBox.Text = String.Empty
            ReminderCheck.Visible = False
            ReminderCheck.Checked = False
            ReminderDaysBox.Visible = False
            ReminderDaysBox.Text = String.Empty
            ActiveCheck.Visible = False
            ActiveCheck.Checked = False
            PeriodLabel.Text = StringResources.GetCachedString(1276502730)
            DetailsGroup.Visible = False
        Else
            ' The Else branch only re-shows and re-enables controls and restores no values, so
            ' boxes cleared under the Other kind stay empty.
            StatusCombo.Enabled = True
            ScheduledCheck.Visible = True
            AlertCheck.Visible = True
            AlertDaysBox.Visible = True
            ReminderCheck.Visible = True
            ReminderDaysBox.Visible = True
            ActiveCheck.Visible = True
            PeriodLabel.Text = StringResources.GetCachedString(1276503671)
            DetailsGroup.Visible = True
        End If
        '
    End Sub

    ''' <summary>
    ''' Inserts the chosen item's text at the caret of ObservationBox, replacing any selected text.
    ''' The Enabled check stops this while Initialize refills the list with the combo disabled.
    ''' </summary>
    Private Sub ClassCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClassCombo.SelectedIndexChanged
        '
        If ClassCombo.Enabled = True Then ObservationBox.SelectedText = ClassCombo.Text
        '
    End Sub

    ''' <summary>
    ''' Unchecking clears the day count, so the save stores Val("") = 0 rather than a hidden old
    ''' value.
    ''' </summary>
    Private Sub ReminderCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReminderCheck.CheckedChanged
        '
        If ReminderCheck.Checked Then
            ReminderDaysBox.ReadOnly = False
            ReminderDaysBox.BackColor = KeyCodeBox.BackColor
        Else
            ReminderDaysBox.ReadOnly = True
            ReminderDaysBox.BackColor = SystemColors.Control
            ReminderDaysBox.Text = String.Empty
        End If
        '
    End Sub

    Private Sub ScheduledCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScheduledCheck.CheckedChanged
        ' Affects DueCheck only. If that changes DueCheck's checked state, DueCheck_CheckedChanged
        ' then refreshes the dependent controls.
        UpdateDueCheck()
    End Sub

    ''' <summary>
    ''' DueCheck ends up checked in every branch, so each call resets it to checked. The user can
    ''' only untick it when the kind is not Other, Scheduled is ticked and the type text lacks the
    ''' resource substring.
    ''' </summary>
    Private Sub UpdateDueCheck()
        '
        If GetDocumentKind() = DocumentKind.Other Then
            DueCheck.Enabled = False
            DueCheck.Checked = True
        ElseIf ScheduledCheck.Checked And InStr(1, TypeCombo.Text, StringResources.GetCachedString(1276502560), CompareMethod.Text) <= 0 Then
            DueCheck.Enabled = True
            DueCheck.Checked = True
        Else
            DueCheck.Enabled = False
            DueCheck.Checked = True
        End If
        '
    End Sub

    ''' <summary>
    ''' Same pattern as the reminder box: unchecking locks the day count and clears it, so the save
    ''' stores 0.
    ''' </summary>
    Private Sub AlertCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlertCheck.CheckedChanged
        '
        If AlertCheck.Checked Then
            AlertDaysBox.ReadOnly = False
            AlertDaysBox.BackColor = KeyCodeBox.BackColor
        Else
            AlertDaysBox.ReadOnly = True
            AlertDaysBox.BackColor = SystemColors.Control
            AlertDaysBox.Text = String.Empty
        End If
        '
    End Sub

    ''' <summary>
    ''' The caption is swapped to match the state before the dependent controls are refreshed.
    ''' </summary>
    Private Sub DueCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DueCheck.CheckedChanged
        '
        If DueCheck.Checked Then
            DueCheck.Text = StringResources.GetCachedString(1276502590)
        Else
            DueCheck.Text = StringResources.GetCachedString(1276502553)
        End If
        UpdateDueControls()
        '
    End Sub

    ''' <summary>
    ''' Shows either the due-related controls or WarningLabel, never both.
    ''' </summary>
    Private Sub UpdateDueControls()
        '
        Dim vDue As Boolean = DueCheck.Checked
        If vDue Then
            DueLabel.Visible = True
            ClassCombo.Visible = True
            WarningLabel.Visible = False
            PeriodLabel.Visible = True
            ObservationBox.Visible = True
        Else
            DueLabel.Visible = False
            ClassCombo.Visible = False
            WarningLabel.Visible = True
            PeriodLabel.Visible = False
            ObservationBox.Visible = False
        End If
        ' ExtraCheck is shown and forced on only when due is set and the type text contains the
        ' same substring UpdateDueCheck tests. In every other case it is hidden and forced off, so
        ' a save then writes False for it.
        If vDue And InStr(1, TypeCombo.Text, StringResources.GetCachedString(1276502560), CompareMethod.Text) > 0 Then
            ExtraCheck.Visible = True
            ExtraCheck.Checked = True
        Else
            ExtraCheck.Visible = False
            ExtraCheck.Checked = False
        End If
        '
    End Sub

    Private Sub CodeSearchButtonProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeSearchButtonProperty.Click
        ' Opens the lookup for the key box with no filter, and the chosen value lands in
        ' KeyCodeBox, which fires KeyCodeBox_TextChanged.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643818), KeyCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub Form_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Stores the current tab so that Initialize can restore it through RestoreSelectedTab the
        ' next time the form is set up.
        FormStateHelpers.SaveSelectedTab(MainTabs)
    End Sub

    '-------------------------------------------------------
    Private Sub Form_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '
        My.Forms.MainForm.UpdateTaskbarEntry(Me.Text, Me.Name, False)
        '
        Dispose()
        '
    End Sub

    '-----------------------------------------------
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        '
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643831), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            ' The form is disabled during the database call so buttons cannot be clicked again
            ' until it returns.
            Me.Enabled = False
            ' The delete condition is built from resource fragments, the code escaped by SqlText
            ' and the key reduced to a number by Val, so a key such as "12a" is sent as 12.
            Dim vOk As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276702072), StringResources.GetCachedString(1276648071) & SqlText(CodeEntryBox.Text) & StringResources.GetCachedString(1276502650) & Val(KeyCodeBox.Text), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            Me.Enabled = True
            ' A successful delete turns the flag red because the shown code no longer has a row. A
            ' failed one keeps gray if it was gray, and otherwise shows green.
            StatusFlag.Signal(If(vOk, Visual.InfoFlag.Flags.Red, If(StatusFlag.IsGray, Visual.InfoFlag.Flags.Gray, Visual.InfoFlag.Flags.Green)))
        End If
        '
    End Sub

    '-----------------------------------------------
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        '
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643831), StringResources.GetCachedString(1276644140), DialogMode.Save, True, String.Empty, False) Then
            '
            Dim vOk As Boolean
            ' Nothing is written unless CodeEntryBox and TitleBox pass the required-field check
            ' with their two labels. The write that follows pairs the field-name array with the
            ' value array index by index, so both must keep the same order and length. Numeric
            ' boxes go through Numeros.ValEx, and three amounts are rounded to two places by
            ' Math.Round, e.g. 10.126 becomes 10.13. Scheduled is stored only when the kind is not
            ' Other, the radio pair is stored as 1 or 0, and the state text is trimmed and
            ' upper-cased.
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918)}, New TextBox() {CodeEntryBox, TitleBox}, True) Then
                '
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & Val(KeyCodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    ' The key must already exist in its own table. If it does not, the method
                    ' leaves before disabling the form, so nothing needs re-enabling.
                    Geral.MsgBox(StringResources.GetCachedString(1276502611), MsgBoxStyle.Exclamation, String.Empty)
                    Visual.Forms.Foco(KeyCodeBox, True, True)
                    Exit Sub
                End If
                '
                Me.Enabled = False
                '
                vOk = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276702072), _
                        New String() {StringResources.GetCachedString(1276503942), StringResources.GetCachedString(1276502927), StringResources.GetCachedString(1276503009), StringResources.GetCachedString(1276503035), _
                                      StringResources.GetCachedString(1276502991), StringResources.GetCachedString(1276503006), StringResources.GetCachedString(1276502838), StringResources.GetCachedString(1276644844), _
                                      StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276502792), StringResources.GetCachedString(1276502882), _
                                      StringResources.GetCachedString(1276502899), StringResources.GetCachedString(1276848453), StringResources.GetCachedString(1276502849), StringResources.GetCachedString(1276872070), _
                                      StringResources.GetCachedString(1276502860), StringResources.GetCachedString(1276502178), StringResources.GetCachedString(1276502193), StringResources.GetCachedString(1276502144), _
                                      StringResources.GetCachedString(1276502156), StringResources.GetCachedString(1276872145), StringResources.GetCachedString(1276502172), StringResources.GetCachedString(1276502258), _
                                      StringResources.GetCachedString(1276502210), StringResources.GetCachedString(1276502224), StringResources.GetCachedString(1276502055), StringResources.GetCachedString(1276502079), _
                                      StringResources.GetCachedString(1276502036), StringResources.GetCachedString(1276503971), StringResources.GetCachedString(1276502118), StringResources.GetCachedString(1276502142)}, _
                        New Object() {Val(StatusCombo.Text), ActiveCheck.Checked, ExtraCheck.Checked, Numeros.ValEx(SecondaryCodeBox.Text, Numeros.TiposNumerosValEx.CastForcado), _
                                      ParentCodeBox.Text, ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(ExpiryBox.Text, Numeros.TiposNumerosValEx.CastForcado)), String.Empty), _
                                      ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(CreditBox.Text, Numeros.TiposNumerosValEx.CastForcado)), String.Empty), Trim(CodeEntryBox.Text), _
                                      TitleBox.Text, RemarksBox.Text, DefaultCheck.Checked, Trim(ObservationBox.Text), _
                                      Val(KeyCodeBox.Text), Math.Round(Numeros.ValEx(AmountBox.Text, Numeros.TiposNumerosValEx.CastForcado), 2), Math.Round(Numeros.ValEx(StartValueBox.Text, Numeros.TiposNumerosValEx.CastForcado), 2), Val(TypeCombo.Text), _
                                      Trim(PeriodBox.Text), Val(DayBox.Text), Val(StartDayBox.Text), Math.Round(Numeros.ValEx(SecondAmountBox.Text, Numeros.TiposNumerosValEx.CastForcado), 2), _
                                      Val(MonthBox.Text), GetDocumentKind() <> DocumentKind.Other AndAlso ScheduledCheck.Checked, If(ManualRadio.Checked, 1, 0), DueCheck.Checked, _
                                      AlertCheck.Checked, Val(AlertDaysBox.Text), ReminderCheck.Checked, Val(ReminderDaysBox.Text), _
                                      Val(PeriodicityCombo.Text), Trim(NoteBox.Text), Trim(DocumentBox.Text), UCase(Trim(StateBox.Text))}, _
                        StringResources.GetCachedString(1276648071) & SqlText(Trim(CodeEntryBox.Text)) & StringResources.GetCachedString(1276502650) & Val(KeyCodeBox.Text), _
                        True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                '
                If vOk AndAlso DefaultCheck.Checked AndAlso Not AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276702072), StringResources.GetCachedString(1276502102), StringResources.GetCachedString(1277089412) & SqlText(CodeEntryBox.Text) & StringResources.GetCachedString(1276502650) & Val(KeyCodeBox.Text), True, String.Empty) Then
                    ' Reached only when the main write succeeded, DefaultCheck is ticked and the
                    ' follow-up update on the same table returned False. The warning does not
                    ' change vOk, so the flag still turns green.
                    Geral.MsgBox(StringResources.GetCachedString(1276502446), MsgBoxStyle.Exclamation, String.Empty)
                End If
                '
                Me.Enabled = True
                ' Success turns the flag green. A failure keeps gray if it was gray and otherwise
                ' turns red.
                StatusFlag.Signal(If(vOk, Visual.InfoFlag.Flags.Green, If(StatusFlag.IsGray, Visual.InfoFlag.Flags.Gray, Visual.InfoFlag.Flags.Red)))
                '
            End If
        End If
        '
    End Sub

    ''' <summary>
    ''' All four navigation buttons pass a movement type to MudaRegistro, which moves within the
    ''' rows filtered by the current key and fills KeyCodeBox and CodeEntryBox from the row it
    ''' reaches.
    ''' </summary>
    Private Sub FirstButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        Me.MudaRegistro(Dados.TiposMov.Primeiro)
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        Me.MudaRegistro(Dados.TiposMov.Anterior)
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Me.MudaRegistro(Dados.TiposMov.Proximo)
    End Sub

    Private Sub LastButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LastButton.Click
        Me.MudaRegistro(Dados.TiposMov.Ultimo)
    End Sub

    '-------------------------------------------------------
    Private Sub MudaRegistro(ByVal vTipoMov As Global.NORRARA.Dados.TiposMov)
        ''''
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276702072), _
                                             StringResources.GetCachedString(1276872088) & Val(KeyCodeBox.Text) & _
                                             StringResources.GetCachedString(1276872175) & SqlText(CodeEntryBox.Text) & _
                                             StringResources.GetCachedString(1276645316), _
                                             New String() {StringResources.GetCachedString(1276502899), StringResources.GetCachedString(1276644844)}, _
                                             New Visual.TextBox() {KeyCodeBox, CodeEntryBox}, _
                                             vTipoMov, StringResources.GetCachedString(1276502519), False, _
                                             If(Val(KeyCodeBox.Text) <> 0, StringResources.GetCachedString(1276872088) & Val(KeyCodeBox.Text), String.Empty))
        ''''
    End Sub

    '-----------------------------------------------
    Private Sub NewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewButton.Click
        '
        If KeyCodeBox.Text = String.Empty Then
            ' With no key there is no scope for a new code, so the code is cleared and focus goes
            ' to the key box.
            CodeEntryBox.Text = String.Empty
            Visual.Forms.Foco(KeyCodeBox, True, True)
        Else
            ' Asks the database for a new code within the rows of the current key. Assigning it
            ' fires CodeEntryBox_TextChanged, which normally resets the fields because no row has
            ' that code yet.
            CodeEntryBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276702072), StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276872088) & Val(KeyCodeBox.Text), False, True, False, String.Empty, String.Empty)
        End If
        ' Runs after the text-change handler has signalled green or red, so a fresh entry always
        ' ends gray.
        StatusFlag.Signal(Visual.InfoFlag.Flags.Gray)
        '
    End Sub

    Private Sub CodeSearchQuickButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeSearchQuickButton.Click
        ' Unlike the key lookup, this one is filtered to codes belonging to the current key.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643831), CodeEntryBox, StringResources.GetCachedString(1276872088) & Val(KeyCodeBox.Text), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    '-------------------------------------------------------
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        ' Registers the form with the main window's taskbar. Form_FormClosed makes the same call
        ' when the form closes.
        My.Forms.MainForm.UpdateTaskbarEntry(Me.Text, Me.Name, False)
        '
        Initialize(False)
        '
    End Sub
    ''' <summary>
    ''' Set only at the end of Initialize, so repeated loads skip setup unless Initialize is called
    ''' with Forced = True.
    ''' </summary>
    Private IsInitialized As Boolean
    '-------------------------------------------------------
    Public Sub Initialize(Optional ByVal Forced As Boolean = False)
        '
        If (Forced = True) OrElse (Me.IsInitialized = False) Then
            ''
            StatusFlag.Start(New Control() {KeyCodeBox, CodeEntryBox})
            ''
            StatusCombo.Items.Clear()
            ' The save stores Val of the selected text, and the load finds the item by that
            ' number, so each item must begin with its stored number.
            StatusCombo.Items.Add(StringResources.GetCachedString(1276502476))
            StatusCombo.Items.Add(StringResources.GetCachedString(1276502306))
            StatusCombo.Items.Add(StringResources.GetCachedString(1276502326))
            StatusCombo.Items.Add(StringResources.GetCachedString(1276502283))
            StatusCombo.SelectedIndex = 0
            '
            ClassCombo.Enabled = False
            ' Disabled while refilling so ClassCombo_SelectedIndexChanged does not insert text
            ' into ObservationBox during setup.
            ClassCombo.Items.Clear()
            ClassCombo.Items.Add(StringResources.GetCachedString(1276502296))
            ClassCombo.Items.Add(StringResources.GetCachedString(1276502377))
            ClassCombo.Items.Add(StringResources.GetCachedString(1276502393))
            ClassCombo.Items.Add(StringResources.GetCachedString(1276502348))
            ClassCombo.Items.Add(StringResources.GetCachedString(1276505736))
            ClassCombo.Enabled = True
            '
            PeriodicityCombo.Enabled = False
            ' Disabled while refilling, then re-enabled before SelectedIndex = 2, so the handler
            ' runs once for the third item and sets the start boxes accordingly.
            PeriodicityCombo.Items.Clear()
            PeriodicityCombo.Items.Add(StringResources.GetCachedString(1276505804))
            PeriodicityCombo.Items.Add(StringResources.GetCachedString(1276505639))
            PeriodicityCombo.Items.Add(StringResources.GetCachedString(1276505657))
            PeriodicityCombo.Items.Add(StringResources.GetCachedString(1276505614))
            PeriodicityCombo.Enabled = True
            PeriodicityCombo.SelectedIndex = 2
            '
            TypeCombo.Items.Clear()
            ' Starts with a single default type and a hidden details tab. Selecting index 0 moves
            ' the selection from -1 left by Clear, which fires TypeCombo_SelectedIndexChanged and
            ' may show the tab again depending on the kind.
            TypeCombo.Items.Add(StringResources.GetCachedString(1276945251))
            Visual.Forms.ExibeTab(MainTabs, DetailsTab, False, 1)
            TypeCombo.SelectedIndex = 0
            '
            FormStateHelpers.RestoreSelectedTab(MainTabs)
            ''
            CodeEntryBox.Configura(Visual.TiposDados.Textos, CodeSearchQuickButton, Nothing, 0, False)
            ' Each box is configured with its data type. Only the code and key boxes are linked to
            ' search buttons, and the key box is also linked to CodeLink.
            PeriodBox.Configura(Visual.TiposDados.Textos, Nothing, Nothing, 0, False)
            AmountBox.Configura(Visual.TiposDados.NumerosDecimais, Nothing, Nothing, 0, False)
            StartValueBox.Configura(Visual.TiposDados.NumerosDecimais, Nothing, Nothing, 0, False)
            SecondAmountBox.Configura(Visual.TiposDados.NumerosDecimais, Nothing, Nothing, 0, False)
            SecondaryCodeBox.Configura(Visual.TiposDados.NumerosDecimais, Nothing, Nothing, 0, False)
            DocumentBox.Configura(Visual.TiposDados.Textos, Nothing, Nothing, 0, False)
            StateBox.Configura(Visual.TiposDados.Textos, Nothing, Nothing, 0, False)
            AmountBox.Configura(Visual.TiposDados.NumerosDecimais, Nothing, Nothing, 0, False)
            ReminderDaysBox.Configura(Visual.TiposDados.NumerosIntegers, Nothing, Nothing, 0, False)
            MonthBox.Configura(Visual.TiposDados.NumerosIntegers, Nothing, Nothing, 0, False)
            StartDayBox.Configura(Visual.TiposDados.NumerosIntegers, Nothing, Nothing, 0, False)
            DayBox.Configura(Visual.TiposDados.NumerosIntegers, Nothing, Nothing, 0, False)
            ReminderDaysBox.Configura(Visual.TiposDados.NumerosIntegers, Nothing, Nothing, 0, False)
            AlertDaysBox.Configura(Visual.TiposDados.NumerosIntegers, Nothing, Nothing, 0, False)
            ParentCodeBox.Configura(Visual.TiposDados.NumerosIntegers, Nothing, Nothing, 0, False)
            KeyCodeBox.Configura(Visual.TiposDados.NumerosIntegers, CodeSearchButtonProperty, CodeLink, 0, False)
            ''
            NewButton_Click(Nothing, Nothing)
            ' Set last, so if setup throws before this point, a later call repeats the whole
            ' setup.
            IsInitialized = True
            '
        End If
        '
    End Sub
    '
    Public Sub EditTitle(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeLink.LinkClicked
        '
        Dim vResult As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
        ' Opens or activates the other edit form in view mode. Only if that succeeds is the
        ' current key copied into its code box.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm8, False, False, True, True, StringResources.GetCachedString(1276643818), DialogMode.View, vResult) = True Then
            My.Forms.RecordEditForm8.CodeEntryBox.Text = KeyCodeBox.Text
        End If
        '
    End Sub

    ''' <summary>
    ''' When LockButton is checked, changing the code leaves every field as it is. Otherwise the
    ''' record for the code and key is reloaded, and StatusFlag is disabled while the fields are
    ''' filled, then re-enabled.
    ''' </summary>
    Private Sub CodeEntryBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CodeEntryBox.TextChanged
        '
        Dim vRs As Dados.Recordset = Nothing
        If Not LockButton.Checked Then
            StatusFlag.Disabled = True
            ' A result above 0 means at least one matching row was returned, and only then are the
            ' fields loaded from vRs.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276505713) & SqlText(CodeEntryBox.Text) & StringResources.GetCachedString(1276502650) & Val(KeyCodeBox.Text), vRs, String.Empty, True, String.Empty, False) > 0 Then
                ' Each combo is matched by the stored number as text, e.g. a stored type of 2
                ' searches for "2", mirroring the Val of the item text used on save.
                TypeCombo.SelectedIndex = Visual.Forms.LocalizaItemCombo(TypeCombo, CStr(Val(vRs.Value(StringResources.GetCachedString(1276872070)))), True, True, -1)
                ScheduledCheck.Checked = Val(vRs.Value(StringResources.GetCachedString(1276872145))) <> 0
                ' Assigned after ScheduledCheck, because changing ScheduledCheck runs
                ' UpdateDueCheck, which forces DueCheck on. Loading in this order keeps the stored
                ' value.
                DueCheck.Checked = Val(vRs.Value(StringResources.GetCachedString(1276502258))) <> 0
                TitleBox.Text = vRs.Value(StringResources.GetCachedString(1276650351))
                NoteBox.Text = vRs.Value(StringResources.GetCachedString(1276503971))
                ObservationBox.Text = vRs.Value(StringResources.GetCachedString(1276502882))
                RemarksBox.Text = vRs.Value(StringResources.GetCachedString(1276644303))
                ' Periodicity is set before the start day and value are filled, because its
                ' handler clears those boxes for values other than 1 and 2.
                PeriodicityCombo.SelectedIndex = Visual.Forms.LocalizaItemCombo(PeriodicityCombo, CStr(Val(vRs.Value(StringResources.GetCachedString(1276502036)))), True, True, -1)
                StartDayBox.Text = vRs.Value(StringResources.GetCachedString(1276502193))
                StartValueBox.Text = vRs.Value(StringResources.GetCachedString(1276502849))
                PeriodBox.Text = vRs.Value(StringResources.GetCachedString(1276502860))
                DayBox.Text = vRs.Value(StringResources.GetCachedString(1276502178))
                AmountBox.Text = vRs.Value(StringResources.GetCachedString(1276848453))
                SecondAmountBox.Text = vRs.Value(StringResources.GetCachedString(1276502144))
                MonthBox.Text = vRs.Value(StringResources.GetCachedString(1276502156))
                ' Only a stored 1 selects ManualRadio, matching the 1 or 0 written on save.
                ' AutoRadio is set to the opposite so that exactly one of the pair is on.
                ManualRadio.Checked = Val(vRs.Value(StringResources.GetCachedString(1276502172))) = 1
                AutoRadio.Checked = Not ManualRadio.Checked
                DocumentBox.Text = vRs.Value(StringResources.GetCachedString(1276502118))
                StateBox.Text = vRs.Value(StringResources.GetCachedString(1276502142))
                ' The checkbox is set before its day count, because unchecking clears that box.
                ' The same order is used for the reminder pair below.
                AlertCheck.Checked = Val(vRs.Value(StringResources.GetCachedString(1276502210))) <> 0
                AlertDaysBox.Text = vRs.Value(StringResources.GetCachedString(1276502224))
                ParentCodeBox.Text = vRs.Value(StringResources.GetCachedString(1276502991))
                ActiveCheck.Checked = Val(vRs.Value(StringResources.GetCachedString(1276502927))) <> 0
                ExtraCheck.Checked = Val(vRs.Value(StringResources.GetCachedString(1276503009))) <> 0
                ReminderCheck.Checked = Val(vRs.Value(StringResources.GetCachedString(1276502055))) <> 0
                ReminderDaysBox.Text = vRs.Value(StringResources.GetCachedString(1276502079))
                SecondaryCodeBox.Text = vRs.Value(StringResources.GetCachedString(1276503035))
                ExpiryBox.Text = vRs.Value(StringResources.GetCachedString(1276503006))
                CreditBox.Text = vRs.Value(StringResources.GetCachedString(1276502838))
                StatusCombo.SelectedIndex = Visual.Forms.LocalizaItemCombo(StatusCombo, CStr(Val(vRs.Value(StringResources.GetCachedString(1276503942)))), True, True, -1)
                DefaultCheck.Checked = Val(vRs.Value(StringResources.GetCachedString(1276502792))) <> 0
                StatusFlag.Signal(Visual.InfoFlag.Flags.Green)
            Else
                ' With no row found, every field returns to the defaults Initialize uses, such as
                ' periodicity index 2 and due checked, so nothing from the previous record can be
                ' saved under the new code.
                TypeCombo.SelectedIndex = 0
                ScheduledCheck.Checked = False
                DueCheck.Checked = True
                TitleBox.Text = String.Empty
                NoteBox.Text = String.Empty
                ObservationBox.Text = String.Empty
                RemarksBox.Text = String.Empty
                PeriodicityCombo.SelectedIndex = 2
                StartDayBox.Text = String.Empty
                StartValueBox.Text = String.Empty
                SecondaryCodeBox.Text = String.Empty
                PeriodBox.Text = String.Empty
                DayBox.Text = String.Empty
                AmountBox.Text = String.Empty
                SecondAmountBox.Text = String.Empty
                MonthBox.Text = String.Empty
                ManualRadio.Checked = True
                AutoRadio.Checked = False
                DocumentBox.Text = String.Empty
                StateBox.Text = String.Empty
                AlertCheck.Checked = False
                AlertDaysBox.Text = String.Empty
                ParentCodeBox.Text = String.Empty
                ActiveCheck.Checked = False
                ExtraCheck.Checked = False
                ReminderCheck.Checked = False
                ReminderDaysBox.Text = String.Empty
                ExpiryBox.Text = String.Empty
                CreditBox.Text = String.Empty
                StatusCombo.SelectedIndex = 0
                DefaultCheck.Checked = False
                StatusFlag.Signal(Visual.InfoFlag.Flags.Red)
            End If
            ' Re-enabled only inside the LockButton check, matching where it was disabled.
            StatusFlag.Disabled = False
        End If
        '
    End Sub

    ''' <summary>
    ''' Reads the key's name and a category number from the key's table. The category sets the note
    ''' length limit and, with the feature flag on, which types are offered.
    ''' </summary>
    Private Sub KeyCodeBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyCodeBox.TextChanged
        '
        NameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & Val(KeyCodeBox.Text), False)
        '
        Select Case Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276873403), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & Val(KeyCodeBox.Text), False))
            ' These category values limit NoteBox to 40 characters, and every other value,
            ' including 0 for a missing key, allows 80.
            Case 341
                NoteBox.MaxLength = 40
            Case 237
                NoteBox.MaxLength = 40
            Case 33
                NoteBox.MaxLength = 40
            Case 422
                NoteBox.MaxLength = 40
            Case Else
                NoteBox.MaxLength = 80
        End Select
        '
        Dim vType As Short = CShort(Val(TypeCombo.Text))
        TypeCombo.Items.Clear()
        ' The per-category list is built only when the feature flag is enabled. Otherwise, or when
        ' the category matches no case, the list stays empty and is refilled below.
        If AppSession.Session.FeatureFlags.IsEnabled(True, False) Then
            Select Case Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276873403), StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & Val(KeyCodeBox.Text), False))
                Case 104
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276506018))
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276505995))
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276506091))
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276506069))
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276505908))
                Case 237
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276506018))
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276505995))
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276506091))
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276506069))
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276505908))
                Case 1
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276506018))
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276505995))
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276506069))
                Case 41
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276506018))
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276505995))
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276506069))
                Case 341
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276505995))
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276506069))
                Case 33
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276505995))
                Case 422
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276505995))
                Case 748
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276506018))
                Case 999
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276945251))
                    TypeCombo.Items.Add(StringResources.GetCachedString(1276505953))
            End Select
            ' Hides the details tab after any rebuild. The TypeCombo selection below can show it
            ' again through TypeCombo_SelectedIndexChanged.
            Visual.Forms.ExibeTab(MainTabs, DetailsTab, False, 1)
        End If
        If TypeCombo.Items.Count <= 0 Then
            ' Guarantees at least one item, so the combo is never left empty and the save always
            ' has a type text.
            TypeCombo.Items.Add(StringResources.GetCachedString(1276945251))
        End If
        ' Reselects the previously chosen type by its number, e.g. a previous type 3 is kept only
        ' if the new list has an item matching "3".
        TypeCombo.SelectedIndex = Visual.Forms.LocalizaItemCombo(TypeCombo, CStr(vType), True, True, -1)
        ' The kind controls are refreshed for the new key before a new code is generated and the
        ' fields are reset.
        UpdateKindControls()
        ' Generates a new code for this key. That refills CodeEntryBox, clears or loads the
        ' fields, and signals gray.
        NewButton_Click(NewButton, New EventArgs())
        '
    End Sub

    ''' <summary>
    ''' Only the Enter key is filtered. It is swallowed when the text already holds five or more
    ''' occurrences of the resource string, or 1024 or more characters. Any other key passes even
    ''' past 1024 characters.
    ''' </summary>
    Private Sub ObservationBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ObservationBox.KeyPress
        '
        Dim vKey As Short = CShort(Asc(e.KeyChar))
        If vKey = 13 Then
            If Texto.CountStr(ObservationBox.Text, StringResources.GetCachedString(1276644135), StringComparison.CurrentCulture, False) >= 5 Then
                ' Setting vKey to 0 marks the key for rejection, and the check below turns that
                ' into e.Handled.
                vKey = 0
            ElseIf Len(ObservationBox.Text) >= 1024 Then
                vKey = 0
            End If
        End If
        If vKey = 0 Then e.Handled = True
        '
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil. Text without quotes is returned unchanged.
    ''' </summary>
    Private Function SqlText(ByVal vText As String) As String
        Return Replace(vText, "'", "''")
    End Function

End Class
