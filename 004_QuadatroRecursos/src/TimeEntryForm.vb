''' <summary>
''' Edits one record of a single table, keyed by the pair ReferenceBox and ExtraCodeBox. Any change
''' to either key box runs ExtraCodeBox_TextChanged, which fills every field from the matching row
''' or resets them to defaults; LockButton.Checked turns that reload off. Save checks the fields in
''' a fixed order, then writes 20 field/value pairs that must stay in step with the names read back
''' on load. Delete and the four navigation buttons use the same key pair. QuantityBox bounds
''' ProgressSlider, and the slider's value drives HoursLabel's text and Tag, which Save stores.
''' StatusFlag is started on the two key boxes in Initialize and is signalled after each load, new
''' code, save and delete.
''' </summary>
Public NotInheritable Class TimeEntryForm
    ''' <summary>
    ''' The branch depends on the leading number that Val reads from the item text, not on
    ''' SelectedIndex, so the item texts added in Initialize decide which case runs. Case 1 shows
    ''' the exit fields and moves the slider to Maximum. Case 0 hides them, clears the note code and
    ''' moves the slider to Minimum. Any other value hides them but leaves the slider where it is.
    ''' </summary>
    Private Sub TypeCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TypeCombo.SelectedIndexChanged
        Select Case Val(TypeCombo.Text)
            Case 1
                ProgressSlider.Value = ProgressSlider.Maximum
                CommentLabel.Visible = True
                ExitDatePicker.Visible = True
                ExitTimePicker.Visible = True
                NoteCodeBox.Visible = True
                ExtraLabel.Visible = True
            Case 0
                NoteCodeBox.Text = String.Empty
                ProgressSlider.Value = ProgressSlider.Minimum
                CommentLabel.Visible = False
                ExitDatePicker.Visible = False
                ExitTimePicker.Visible = False
                NoteCodeBox.Visible = False
                ExtraLabel.Visible = False
            Case Else
                NoteCodeBox.Text = String.Empty
                CommentLabel.Visible = False
                ExitDatePicker.Visible = False
                ExitTimePicker.Visible = False
                NoteCodeBox.Visible = False
                ExtraLabel.Visible = False
        End Select
        ' The handler is called directly so HoursLabel is recomputed even when the slider's Value
        ' did not change and so raised no ValueChanged.
        Call ProgressSlider_ValueChanged(Nothing, Nothing)
        UpdateNotesVisibility()
    End Sub
    ''' <summary>
    ''' Two modes. If the end and exit dates differ, the user is asked for an hours value. The
    ''' result is the absolute day difference times that value as a decimal, formatted to 2 places:
    ''' for example, 3 days × 2.5 gives 7.50. If the dates are equal, the result is the exit time
    ''' minus the end time, both as decimals, then converted back to hour format: 18.5 − 17 gives
    ''' 1.5. Cancelling the prompt leaves ExtraReferenceBox unchanged.
    ''' </summary>
    Private Sub RecalcButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecalcButton.Click
        Dim typedHours As String
        If EndDatePicker.Value <> ExitDatePicker.Value Then
            typedHours = String.Empty
            If NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1276825319), StringResources.GetCachedString(1276825297), typedHours, 10, CType(5, NORRARA.Visual.TiposDados), False, String.Empty) Then
                ExtraReferenceBox.Text = NORRARA.Formatacao.Formata_Numeros(CStr(Math.Abs(DateDiff(DateInterval.Day, ExitDatePicker.Value, EndDatePicker.Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) * NORRARA.Numeros.ValEx(NORRARA.DataHora.ConvHoraDecimal(NORRARA.Formatacao.Formata_Hora(typedHours, True), False, False, String.Empty))), 2, False, String.Empty)
                Exit Sub
            End If
        Else
            ExtraReferenceBox.Text = NORRARA.DataHora.ConvDecimalHora(NORRARA.Numeros.ValEx(NORRARA.Formatacao.Formata_Numeros(CStr(NORRARA.Numeros.ValEx(NORRARA.Numeros.ValEx(NORRARA.DataHora.ConvHoraDecimal(CStr(ExitTimePicker.Value), True, False, String.Empty))) - NORRARA.Numeros.ValEx(NORRARA.DataHora.ConvHoraDecimal(CStr(EndTimePicker.Value), True, False, String.Empty))), 2, False, String.Empty), CType(0, NORRARA.Numeros.TiposNumerosValEx)), False, String.Empty, False)
        End If
    End Sub
    ''' <summary>
    ''' Each lookup button writes the chosen code into its box, and that box's TextChanged handler
    ''' then fills the matching name box.
    ''' </summary>
    Private Sub SecondaryLookupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondaryLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), SecondaryCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    Private Sub TypeLookupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TypeLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646083), ReferenceBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    Private Sub PrimaryLookupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrimaryLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), PrimaryCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    ''' <summary>
    ''' Changing this picker copies its value into all three date pickers and resets both the end
    ''' and exit times to the current time. Any loader must therefore assign it before the other
    ''' dates and times.
    ''' </summary>
    Private Sub StartTimePicker_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles StartTimePicker.TextChanged
        StartDatePicker.Value = StartTimePicker.Value
        EndDatePicker.Value = StartTimePicker.Value
        ExitDatePicker.Value = StartTimePicker.Value
        EndTimePicker.SetTime(TimeOfDay)
        ExitTimePicker.Value = EndTimePicker.Value
    End Sub
    ''' <summary>
    ''' Keeps the exit date from falling before the end date, the same rule Save enforces at the
    ''' exit date check.
    ''' </summary>
    Private Sub EndDatePicker_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EndDatePicker.TextChanged
        If ExitDatePicker.Value < EndDatePicker.Value Then
            ExitDatePicker.Value = EndDatePicker.Value
        End If
    End Sub
    ''' <summary>
    ''' On the same day, keeps the exit time from falling before the end time; this mirrors the Save
    ''' check that follows the exit date check.
    ''' </summary>
    Private Sub EndTimePicker_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EndTimePicker.TextChanged
        If ExitDatePicker.Value = EndDatePicker.Value AndAlso ExitTimePicker.Value < EndTimePicker.Value Then
            ExitTimePicker.Value = EndTimePicker.Value
        End If
    End Sub
    ''' <summary>
    ''' Writes an empty value under this form's name and a cached key, then saves MainTabs' selected
    ''' tab, the counterpart of RestoreSelectedTab in Initialize.
    ''' </summary>
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        AppSession.Session.Logger.SetSetting(Me.Name, StringResources.GetCachedString(1276825091), String.Empty, True, False)
        FormStateHelpers.SaveSelectedTab(MainTabs)
    End Sub
    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645926), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            Me.Enabled = False
            Dim deleted As Boolean
            ' The filter uses Val of both key boxes, so non-numeric text deletes by key 0. The
            ' form stays disabled only around the database call.
            deleted = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276750240), StringResources.GetCachedString(1276823411) & Val(ExtraCodeBox.Text) & StringResources.GetCachedString(1276825184) & Val(ReferenceBox.Text), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            Me.Enabled = True
            ' Flag mapping: deleted → 1; not deleted → 2 if StatusFlag.IsGray, else 0. Save uses
            ' the opposite order for its 0 and 1 values.
            StatusFlag.Signal(If(deleted, CType(1, NORRARA.Visual.InfoFlag.Flags), If(StatusFlag.IsGray, CType(2, NORRARA.Visual.InfoFlag.Flags), CType(0, NORRARA.Visual.InfoFlag.Flags))))
        End If
    End Sub
    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645926), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            Dim filter As String
            Dim saved As Boolean
            ' The checks run in a fixed order, and each failure shows a message, focuses the field
            ' and exits. They all come before Me.Enabled is set to False, so no early exit leaves
            ' the form disabled.
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276823421), StringResources.GetCachedString(1276819918)}, New TextBox() {ExtraCodeBox, CommentBox}, True) Then
                ' Val returns 0 for text with no leading number, so non-numeric codes are rejected
                ' here as well.
                If Val(ExtraCodeBox.Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276823372), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(ExtraCodeBox, True, True)
                    Exit Sub
                End If
                If Not AccountingRules.ValidateRecordStatus(CInt(Val(SecondaryCodeBox.Text)), False, True, TriState.UseDefault, StringResources.GetCachedString(1276825204)) Then
                    NORRARA.Visual.Forms.Foco(SecondaryCodeBox, True, True)
                    Exit Sub
                End If
                ' A zero reference or primary code counts as "none" and skips the existence check;
                ' only non-zero codes must exist in their tables.
                If Val(ReferenceBox.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276676040), StringResources.GetCachedString(1276644309) & Val(ReferenceBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276825162), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(ReferenceBox, True, True)
                    Exit Sub
                End If
                If Val(PrimaryCodeBox.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(PrimaryCodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276825518), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(PrimaryCodeBox, True, True)
                    Exit Sub
                End If
                If StartTimePicker.Value > StartDatePicker.Value Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276825490), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(StartTimePicker, True, True)
                    Exit Sub
                End If
                If ExitDatePicker.Value < EndDatePicker.Value Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276825559), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(ExitDatePicker, True, True)
                    Exit Sub
                End If
                If ExitDatePicker.Value = EndDatePicker.Value And ExitTimePicker.Value < EndTimePicker.Value Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276825367), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(ExitDatePicker, True, True)
                    Exit Sub
                End If
                ' A duration is required only when the type's leading number is 1, the same case
                ' that shows the exit fields in TypeCombo_SelectedIndexChanged.
                If Val(TypeCombo.Text) = 1 Then
                    If Trim(ExtraReferenceBox.Text) = String.Empty OrElse NORRARA.DataHora.ConvHoraSegundos(ExtraReferenceBox.Text, False, True, String.Empty) <= 0 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276824711), MsgBoxStyle.Information, String.Empty)
                        NORRARA.Visual.Forms.Foco(ExtraReferenceBox, True, True)
                        Exit Sub
                    End If
                End If
                Me.Enabled = False
                filter = StringResources.GetCachedString(1276824813) & Val(ReferenceBox.Text) & StringResources.GetCachedString(1276824829)
                ' When StatusFlag is gray and a row with this key already exists, a fresh code is
                ' taken first. LockButton is checked around NewButton_Click so the new
                ' ExtraCodeBox text does not reload the form and discard the values about to be
                ' saved. The write below reads ExtraCodeBox again, so it uses the new code. `And`
                ' evaluates both sides, so the existence query runs even when the flag is not
                ' gray.
                If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276750240), filter & Val(ExtraCodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    LockButton.Checked = True
                    NewButton_Click(NewButton, New System.EventArgs())
                    LockButton.Checked = False
                End If
                ' The names and values are paired by position, 20 of each.
                ' ExtraCodeBox_TextChanged reads back every name except the last. Times are stored
                ' as decimals and turned back into times on load. The last value is
                ' HoursLabel.Tag, the number set by ProgressSlider_ValueChanged, passed with 2 to
                ' a Formatacao member picked at runtime by name; it is never reloaded but
                ' recomputed from quantity and slider. The key filter is the reference filter plus
                ' the current extra code.
                saved = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276750240), _
                    New String() {StringResources.GetCachedString(1276645757), StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276682548), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276821836), StringResources.GetCachedString(1276824611), StringResources.GetCachedString(1276824631), StringResources.GetCachedString(1276824581), StringResources.GetCachedString(1276824596), StringResources.GetCachedString(1276824679), StringResources.GetCachedString(1276824694), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276824641), StringResources.GetCachedString(1276824657), StringResources.GetCachedString(1276824993), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276825015), StringResources.GetCachedString(1276824964), StringResources.GetCachedString(1276824982)}, _
                    New Object() {Val(NoteCodeBox.Text), _
                                  Val(TypeCombo.Text), _
                                  Val(SecondaryCodeBox.Text), _
                                  Val(PrimaryCodeBox.Text), _
                                  Val(ReferenceBox.Text), _
                                  StartTimePicker.Value, _
                                  StartDatePicker.Value, _
                                  EndDatePicker.Value, _
                                  ExitDatePicker.Value, _
                                  NORRARA.Numeros.ValEx(NORRARA.DataHora.ConvHoraDecimal(CStr(EndTimePicker.Value), False, True, String.Empty)), _
                                  NORRARA.Numeros.ValEx(NORRARA.DataHora.ConvHoraDecimal(CStr(ExitTimePicker.Value), False, True, String.Empty)), _
                                  Replace(CommentBox.Text, StringResources.GetCachedString(1276644135), StringResources.GetCachedString(1276644595)), _
                                  NotesBox.Text, _
                                  DetailNotesBox.Text, _
                                  NORRARA.DataHora.ConvHoraDecimal(ExtraReferenceBox.Text, False, False, String.Empty), _
                                  Val(ExtraCodeBox.Text), _
                                  ExtraNotesBox.Text, _
                                  Val(QuantityBox.Text), _
                                  ProgressSlider.Value, _
                                  Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276825063), New Object() {NORRARA.Numeros.ValEx(HoursLabel.Tag), 2}, Nothing, Nothing, Nothing)}, _
                    filter & Val(ExtraCodeBox.Text), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                Me.Enabled = True
                ' Flag mapping: saved → 0; not saved → 2 if StatusFlag.IsGray, else 1.
                StatusFlag.Signal(If(saved, CType(0, NORRARA.Visual.InfoFlag.Flags), If(StatusFlag.IsGray, CType(2, NORRARA.Visual.InfoFlag.Flags), CType(1, NORRARA.Visual.InfoFlag.Flags))))
            End If
        End If
    End Sub
    ''' <summary>
    ''' The four buttons differ only in the TiposMov value, 0 to 3, that they pass to Navigate.
    ''' </summary>
    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        Navigate(CType(0, NORRARA.Dados.TiposMov))
    End Sub
    Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        Navigate(CType(1, NORRARA.Dados.TiposMov))
    End Sub
    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Navigate(CType(2, NORRARA.Dados.TiposMov))
    End Sub
    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click
        Navigate(CType(3, NORRARA.Dados.TiposMov))
    End Sub
    ''' <summary>
    ''' The two key field names are paired by position with ReferenceBox and ExtraCodeBox. When
    ''' TBMovimenta writes into those boxes, their TextChanged handlers load the reached record. The
    ''' last argument limits movement to the current reference when it is non-zero; at 0 it passes
    ''' an empty string.
    ''' </summary>
    Private Sub Navigate(ByVal direction As NORRARA.Dados.TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276750240), StringResources.GetCachedString(1276825029) & Val(ReferenceBox.Text) & StringResources.GetCachedString(1276824829) & Val(ExtraCodeBox.Text), New String() {StringResources.GetCachedString(1276821836), StringResources.GetCachedString(1276647699)}, New NORRARA.Visual.TextBox() {ReferenceBox, ExtraCodeBox}, direction, StringResources.GetCachedString(1276825044), False, If(Val(ReferenceBox.Text) <> 0, StringResources.GetCachedString(1276825029) & Val(ReferenceBox.Text), String.Empty))
    End Sub
    ''' <summary>
    ''' The new code is computed within the current reference. Writing it into ExtraCodeBox triggers
    ''' the loader unless LockButton is checked, as it is during Save.
    ''' </summary>
    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ExtraCodeBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276750240), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276825029) & Val(ReferenceBox.Text), False, True, False, String.Empty, String.Empty)
        NORRARA.Visual.Forms.Foco(ExtraCodeBox, True, True)
        StatusFlag.Signal(CType(2, NORRARA.Visual.InfoFlag.Flags))
    End Sub
    Private Sub ExtraLookupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExtraLookupButton.Click
        ' Passes both key boxes, so one pick sets the extra code and the reference together.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645926), New NORRARA.Visual.TextBox() {ExtraCodeBox, ReferenceBox}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        Me.RecalcButton.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276824873), 0)
        AppHost.AppSession.MainWindow.RefreshAndSelectWindow(Me.Text, Name, False)
        ' Initialize runs after the icon and image are loaded and the main window's list is
        ' refreshed.
        Me.Initialize()
    End Sub
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        AppHost.AppSession.MainWindow.RefreshAndSelectWindow(Me.Text, Name, False)
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' The Static flag is per form instance, so setup runs on the first call and again only when
    ''' reset is True. The order matters: StatusFlag must be started before NewButton_Click signals
    ''' it. The items must also exist before SelectedIndex = 0 raises the type handler, which reads
    ''' the item text.
    ''' </summary>
    Public Sub Initialize(Optional ByVal reset As Boolean = False)
        Static initialized As Boolean
        If reset OrElse Not initialized Then
            StatusFlag.Start(New System.Windows.Forms.Control() {ReferenceBox, ExtraCodeBox})
            TypeCombo.Items.Clear()
            TypeCombo.Items.Add(StringResources.GetCachedString(1276824889))
            TypeCombo.Items.Add(StringResources.GetCachedString(1276824844))
            TypeCombo.Items.Add(StringResources.GetCachedString(1276824928))
            TypeCombo.Items.Add(StringResources.GetCachedString(1276824951))
            TypeCombo.SelectedIndex = 0
            ExtraCodeBox.Configura(CType(1, NORRARA.Visual.TiposDados), ExtraLookupButton, Nothing, 0, False)
            ReferenceBox.Configura(CType(1, NORRARA.Visual.TiposDados), TypeLookupButton, ThirdLink, 0, False)
            SecondaryCodeBox.Configura(CType(1, NORRARA.Visual.TiposDados), SecondaryLookupButton, SecondLink, 0, False)
            PrimaryCodeBox.Configura(CType(1, NORRARA.Visual.TiposDados), PrimaryLookupButton, FirstLink, 0, False)
            ' Data type 5 is the same type that RecalcButton_Click passes to Digitar when
            ' prompting for hours.
            ExtraReferenceBox.Configura(CType(5, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            QuantityBox.Configura(CType(1, NORRARA.Visual.TiposDados), Nothing, Nothing, 0, False)
            FormStateHelpers.RestoreSelectedTab(MainTabs)
            ' Taking a new code through the normal handler makes a fresh form go through the same
            ' load-or-default path as any key change.
            NewButton_Click(Nothing, Nothing)
            initialized = True
        End If
    End Sub
    ''' <summary>
    ''' Opens or activates the form held in AppHost.AppSession.RecordEditor and copies the numeric reference
    ''' into its PrimaryCodeBox; nothing is copied when ShowOrActivateForm returns False.
    ''' </summary>
    Public Sub PickReference(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ThirdLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditor, False, False, True, True, StringResources.GetCachedString(1276646083), DialogMode.None, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.RecordEditor.PrimaryCodeBox.Text = Val(ReferenceBox.Text)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for AppHost.AppSession.RecordEditorForm5 with the primary code.
    ''' </summary>
    Public Sub PickPrimaryCode(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles FirstLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.None, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.RecordEditorForm5.RecordKeyBox.Text = Val(PrimaryCodeBox.Text)
        End If
    End Sub
    ''' <summary>
    ''' Also called directly with Nothing arguments after type, quantity and load changes. The text
    ''' shows the slider value, a cached separator, and CalculaBasePercentual(quantity, value)
    ''' formatted to 2 places. Tag keeps the same number unformatted for Save.
    ''' </summary>
    Private Sub ProgressSlider_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProgressSlider.ValueChanged
        Me.HoursLabel.Text = CStr(ProgressSlider.Value) & StringResources.GetCachedString(1276685624) & NORRARA.Formatacao.Formata_Numeros(NORRARA.Numeros.CalculaBasePercentual(NORRARA.Numeros.ValEx(Me.QuantityBox.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx)), ProgressSlider.Value), 2, False, String.Empty)
        Me.HoursLabel.Tag = NORRARA.Numeros.CalculaBasePercentual(NORRARA.Numeros.ValEx(Me.QuantityBox.Text, CType(0, NORRARA.Numeros.TiposNumerosValEx)), ProgressSlider.Value)
    End Sub
    Private Sub SecondaryCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondaryCodeBox.TextChanged
        ' Val turns an empty or non-numeric code into 0 before the name is looked up.
        Me.SecondaryNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(Me.SecondaryCodeBox.Text), False)
    End Sub
    Private Sub ExtraCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExtraCodeBox.TextChanged
        Dim rst As NORRARA.Dados.Recordset = Nothing

        ' A checked LockButton skips the whole reload, so key changes made while saving keep the
        ' entered values.
        If Not LockButton.Checked Then
            StatusFlag.Disabled = True
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276824907) & Val(ExtraCodeBox.Text) & StringResources.GetCachedString(1276825184) & Val(ReferenceBox.Text), rst, String.Empty, True, String.Empty, False) > 0 Then
                ' The ComboBox raises SelectedIndexChanged only when the index changes, so the
                ' handler is called explicitly to apply the stored type's visibility rules.
                TypeCombo.SelectedIndex = CInt(Val(rst.Value(StringResources.GetCachedString(1276824784))))
                Call TypeCombo_SelectedIndexChanged(TypeCombo, New System.EventArgs())
                SecondaryCodeBox.Text = rst.Value(StringResources.GetCachedString(1276682548))
                PrimaryCodeBox.Text = rst.Value(StringResources.GetCachedString(1276685264))
                ' Assigned first because StartTimePicker_TextChanged overwrites all the dates and
                ' times. The lines after it restore the stored values.
                StartTimePicker.Value = rst.ValueDate(StringResources.GetCachedString(1276824611))
                StartDatePicker.Value = rst.ValueDate(StringResources.GetCachedString(1276824631))
                EndDatePicker.Value = rst.ValueDate(StringResources.GetCachedString(1276824581))
                ExitDatePicker.Value = rst.ValueDate(StringResources.GetCachedString(1276824596))
                ' End and exit times are stored as decimals, the reverse of the ConvHoraDecimal
                ' conversion Save applies.
                EndTimePicker.SetTime(NORRARA.DataHora.ConvDecimalHora(NORRARA.Numeros.ValEx(rst.Value(StringResources.GetCachedString(1276824679))), True, String.Empty, False))
                ExitTimePicker.SetTime(NORRARA.DataHora.ConvDecimalHora(NORRARA.Numeros.ValEx(rst.Value(StringResources.GetCachedString(1276824694))), True, String.Empty, False))
                CommentBox.Text = rst.Value(StringResources.GetCachedString(1276650351))
                NotesBox.Text = rst.Value(StringResources.GetCachedString(1276824641))
                DetailNotesBox.Text = rst.Value(StringResources.GetCachedString(1276824657))
                ExtraReferenceBox.Text = NORRARA.DataHora.ConvDecimalHora(NORRARA.Numeros.ValEx(rst.Value(StringResources.GetCachedString(1276824993))), False, String.Empty, False)
                ' A stored note code equal to a cached marker string is shown as empty.
                NoteCodeBox.Text = If(rst.Value(StringResources.GetCachedString(1276645757)) = StringResources.GetCachedString(1276648305), String.Empty, rst.Value(StringResources.GetCachedString(1276645757)))
                ExtraNotesBox.Text = rst.Value(StringResources.GetCachedString(1276644303))
                ' Quantity is set and its handler called before the slider value, because
                ' QuantityBox_TextChanged resets Maximum. A stored value above Maximum is capped:
                ' with quantity 4 and a stored 6, the slider gets 4.
                QuantityBox.Text = rst.Value(StringResources.GetCachedString(1276825015))
                Call QuantityBox_TextChanged(QuantityBox, New System.EventArgs())
                If rst.Value(StringResources.GetCachedString(1276824964)) <= ProgressSlider.Maximum Then
                    ProgressSlider.Value = rst.Value(StringResources.GetCachedString(1276824964))
                Else
                    ProgressSlider.Value = ProgressSlider.Maximum
                End If
                Call ProgressSlider_ValueChanged(Nothing, Nothing)
                StatusFlag.Signal(CType(0, NORRARA.Visual.InfoFlag.Flags))
            Else
                ' No matching row: every field is reset. The secondary code comes from the value
                ' read back through the session logger, and quantity from a cached default string.
                TypeCombo.SelectedIndex = 0
                Call TypeCombo_SelectedIndexChanged(TypeCombo, New System.EventArgs())
                SecondaryCodeBox.Text = AppSession.Session.Logger.ReadValue(StringResources.GetCachedString(1276682548))
                PrimaryCodeBox.Text = String.Empty
                ' Setting this picker already resets the other dates and times through its
                ' handler; the explicit assignments after it give the same values.
                StartTimePicker.Value = Today
                StartDatePicker.Value = Today
                EndDatePicker.Value = Today
                ExitDatePicker.Value = Today
                EndTimePicker.SetTime(TimeOfDay)
                ExitTimePicker.SetTime(TimeOfDay)
                CommentBox.Text = String.Empty
                NotesBox.Text = String.Empty
                DetailNotesBox.Text = String.Empty
                ExtraReferenceBox.Text = String.Empty
                NoteCodeBox.Text = String.Empty
                ExtraNotesBox.Text = String.Empty
                QuantityBox.Text = StringResources.GetCachedString(1276651315)
                ProgressSlider.Value = ProgressSlider.Minimum
                Call ProgressSlider_ValueChanged(Nothing, Nothing)
            End If
            rst = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as the other link handlers: vlx is opened or activated, and Val of
    ''' SecondaryCodeBox is copied into its CodeTextBox only when ShowOrActivateForm returns True.
    ''' </summary>
    Public Sub PickSecondaryLink(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SecondLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.vlx, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.None, System.Windows.Forms.DialogResult.None) Then
            AppHost.AppSession.vlx.CodeTextBox.Text = Val(SecondaryCodeBox.Text)
        End If
    End Sub
    Private Sub ReferenceBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReferenceBox.TextChanged
        Me.TypeNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276676040), StringResources.GetCachedString(1276644309) & Val(Me.ReferenceBox.Text), False)
        ' The record key is the pair of reference and extra code, so a new reference alone must
        ' re-run the loader for the current extra code.
        ExtraCodeBox_TextChanged(ExtraCodeBox, New System.EventArgs())
    End Sub
    Private Sub PrimaryCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrimaryCodeBox.TextChanged
        Me.PrimaryNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(Me.PrimaryCodeBox.Text), False)
    End Sub
    Private Sub QuantityBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuantityBox.TextChanged

        Dim xLimite As Integer

        ' CInt rounds Val's result, and anything at or below 0, including non-numeric text, is
        ' raised to 1, so Maximum is never below 1.
        xLimite = CInt(Val(QuantityBox.Text))
        xLimite = If(xLimite <= 0, 1, xLimite)

        ProgressSlider.Minimum = 0

        ' When the limit shrinks, Value is forced to the new Maximum even if it was lower: with
        ' Maximum 10, Value 3 and quantity 4, the slider ends at 4/4. When the limit grows, Value
        ' is kept.
        If ProgressSlider.Maximum > xLimite Then
            ProgressSlider.Maximum = xLimite
            ProgressSlider.Value = ProgressSlider.Maximum
        Else
            ProgressSlider.Maximum = xLimite
        End If

        Call ProgressSlider_ValueChanged(Nothing, Nothing)

    End Sub
    ''' <summary>
    ''' Both controls are shown for any type whose leading number is not 0, so the types other than
    ''' 0 and 1 also show them.
    ''' </summary>
    Private Sub UpdateNotesVisibility()
        NotesHint.Visible = (Val(TypeCombo.Text) <> 0)
        DetailNotesBox.Visible = (Val(TypeCombo.Text) <> 0)
    End Sub
    Private Sub CommentBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CommentBox.KeyDown
        If e.KeyCode = Keys.Return Then
            e.Handled = True
        End If
    End Sub
End Class
