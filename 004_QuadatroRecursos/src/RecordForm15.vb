' A single-record maintenance form: the integer in CodeBox picks the row, and the form reads that
' row into its fields, checks the user's edits, and saves or deletes it through
' AppSession.GetDatabase(). CodeBox_TextChanged is the hub. New, navigation, lookup and save all
' end up changing CodeBox, and that handler reloads or clears every field unless LockButton is
' checked. Four reference boxes each look up a display name when their text changes. Each can also
' open a lookup dialog or a related form that receives its code. StatusFlag holds the record state
' that Save and Delete read to choose their final signal. Initialize must run, from Load, before
' use, so the boxes are configured and a new code is in place.
Imports Microsoft.VisualBasic.CompilerServices

Public NotInheritable Class RecordForm15

    ''' <summary>
    ''' Set only at the end of Initialize, so a later Initialize(False), such as from a second Load,
    ''' skips reconfiguration and does not fetch a new code.
    ''' </summary>
    Private isInitialized As Boolean

    ''' <summary>
    ''' Shows or hides ExtraNotesBox and swaps the toggle caption between two cached texts.
    ''' CodeBox_TextChanged also calls this directly, so visibility follows a loaded row even when
    ''' Checked did not change.
    ''' </summary>
    Private Sub NotesToggle_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotesToggle.CheckedChanged
        If NotesToggle.Checked Then
            ExtraNotesBox.Visible = True
            NotesToggle.Text = StringResources.GetCachedString(1276516870)
        Else
            ExtraNotesBox.Visible = False
            ' Clearing the box means a hidden ExtraNotesBox carries no leftover value into the
            ' range check or the saved column in SaveButton_Click.
            ExtraNotesBox.Text = String.Empty
            NotesToggle.Text = StringResources.GetCachedString(1276517121)
        End If
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' Deletion runs only after the access check passes for delete mode. The form is disabled
        ' around the database call so no other handler can run against the half-finished state.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643633), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            Me.Enabled = False
            Dim deleted As Boolean
            Dim errorMessage As String = String.Empty
            ' The where text is a cached prefix plus Val(CodeBox.Text), so "12abc" targets code 12
            ' and non-numeric text targets 0.
            deleted = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276696177), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, errorMessage)
            Me.Enabled = True
            ' After a successful delete the fields no longer match a stored row, so the flag shows
            ' Alterado. On failure the flag shows Novo if it was gray, otherwise Gravado.
            StatusFlag.Signal(If(deleted, NORRARA.Visual.InfoFlag.Flags.Alterado, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Novo, NORRARA.Visual.InfoFlag.Flags.Gravado)))
        End If
    End Sub

    ''' <summary>
    ''' Opens or activates RecordEditorForm5. Only if that succeeds does the quinary code get
    ''' written into that form's CodeBox.
    ''' </summary>
    Public Sub HandleQuinaryLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles QuinaryLinkLabel.LinkClicked
        Dim result As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
        Dim shown As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.None, result)
        If shown Then
            My.Forms.RecordEditorForm5.CodeBox.Text = QuinaryCodeBox.Text
        End If
    End Sub

    Private Sub QuinaryLookup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuinaryLookup.Click
        ' QuinaryCodeBox is passed as the field the lookup dialog works with.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), QuinaryCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Val returns 0 for empty, "0" or non-numeric text, so those cases show a fixed cached text
    ''' without a query. For example, "7x" gives 7, and code 7 is queried.
    ''' </summary>
    Private Sub QuinaryCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuinaryCodeBox.TextChanged
        If Val(QuinaryCodeBox.Text) = 0 Then
            QuinaryNameBox.Text = StringResources.GetCachedString(1276644933)
        Else
            QuinaryNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(QuinaryCodeBox.Text), False)
        End If
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order. Each failure shows a message, focuses the offending box and
    ''' exits before Me.Enabled is set to False, so an early exit never leaves the form disabled.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643633), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            ' Labels pair with requiredFields by position: the first label names CodeBox, the
            ' second names DescriptionBox.
            Dim labels() As String = {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918)}
            Dim saved As Boolean
            Dim requiredFields As Object = New System.Windows.Forms.TextBox() {CodeBox, DescriptionBox}
            If FormStateHelpers.ValidateRequiredFields(labels, requiredFields, True) Then
                'VALIDAR
                If Val(CodeBox.Text) <= 0 Then
                    ' Reached when the code is zero or negative after Val. For example, "-3" or
                    ' "abc" (which gives 0) is rejected.
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276819932), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(CodeBox, True, True)
                    Exit Sub
                End If
                Dim recordStatus As TriState = TriState.UseDefault
                ' CInt(Val(...)) rounds to even, so "2.5" becomes 2 and "2.6" becomes 3. A False
                ' result blocks the save and moves focus to PrimaryCodeBox.
                If Not AccountingRules.ValidateRecordStatusByTable(CInt(Val(PrimaryCodeBox.Text)), False, True, recordStatus, StringResources.GetCachedString(1276908546)) Then
                    NORRARA.Visual.Forms.Foco(PrimaryCodeBox, True, True)
                    Exit Sub
                End If
                ' The tertiary reference is optional: zero skips the check, and any nonzero code
                ' must exist in its table.
                If Val(TertiaryCodeBox.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276684513), StringResources.GetCachedString(1276644309) & Val(TertiaryCodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276953884), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(TertiaryCodeBox, True, True)
                    Exit Sub
                End If
                ' The same optional rule applies to the quinary reference, checked against its own
                ' table.
                If Val(QuinaryCodeBox.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(QuinaryCodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276940464), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(QuinaryCodeBox, True, True)
                    Exit Sub
                End If
                ' The quaternary key is text. Blank or whitespace-only text skips the check.
                ' Single quotes are doubled so that O'Neil becomes O''Neil inside the literal
                ' built between the two cached fragments.
                If Trim(QuaternaryCodeBox.Text) <> String.Empty AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(QuaternaryCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276517216), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(QuaternaryCodeBox, True, True)
                    Exit Sub
                End If
                ' The amount is parsed, formatted to two decimals and parsed again. The check
                ' therefore sees the same two-decimal value that TBGravaRegistro writes below. The
                ' accepted range is 0 up to, but not including, 100: 99.99 passes, while 100 and
                ' -0.01 fail.
                If NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(AmountBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), String.Empty), NORRARA.Numeros.TiposNumerosValEx.Padrao) >= 100 Or NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(AmountBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), String.Empty), NORRARA.Numeros.TiposNumerosValEx.Padrao) < 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276517196), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(AmountBox, True, True)
                    Exit Sub
                End If
                ' Unlike the amount, this field accepts 100 itself (> 100 is the failure test):
                ' 100 passes and 100.01 fails.
                If NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(ExtraNotesBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), String.Empty), NORRARA.Numeros.TiposNumerosValEx.Padrao) > 100 Or NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(ExtraNotesBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), String.Empty), NORRARA.Numeros.TiposNumerosValEx.Padrao) < 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276516483), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(ExtraNotesBox, True, True)
                    Exit Sub
                End If
                Me.Enabled = False
                ' When the flag is gray and the typed code already exists, a fresh code is taken
                ' instead of overwriting that row. LockButton is checked during NewButton_Click so
                ' CodeBox_TextChanged does not replace the user's edits with the existing row. The
                ' save then uses the new CodeBox value. Because And is used, the existence query
                ' runs even when the flag is not gray.
                If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276696177), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    LockButton.Checked = True
                    NewButton_Click(NewButton, New System.EventArgs())
                    LockButton.Checked = False
                End If
                'Faz a gravacao do registro
                Dim errorMessage As String = String.Empty
                ' The 11 column names and 11 values pair by position. Adding or moving a field
                ' means changing both arrays at the same index. Most of the same cached column ids
                ' are read back in CodeBox_TextChanged, so a change there must match. Numeric
                ' codes go through Val, and the two decimal fields use the same formatting as the
                ' range checks.
                saved = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276696177), _
                    New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276163046), StringResources.GetCachedString(1276685207), StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276516564), StringResources.GetCachedString(1276516398), StringResources.GetCachedString(1277124808), StringResources.GetCachedString(1276685264)}, _
                    New Object() {Val(CodeBox.Text), DescriptionBox.Text, NotesBox.Text, EnabledCheck.Checked, Val(TertiaryCodeBox.Text), QuaternaryCodeBox.Text, Val(PrimaryCodeBox.Text), NotesToggle.Checked, ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(ExtraNotesBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), String.Empty), ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(AmountBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), String.Empty), Val(QuinaryCodeBox.Text)}, _
                    StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, errorMessage)
                Me.Enabled = True
                ' Gravado on success. On failure, Novo if the record was still new (gray),
                ' otherwise Alterado, so unsaved edits stay marked.
                StatusFlag.Signal(If(saved, NORRARA.Visual.InfoFlag.Flags.Gravado, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Novo, NORRARA.Visual.InfoFlag.Flags.Alterado)))
            End If
        End If
    End Sub

    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.Primeiro)
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.Anterior)
    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.Proximo)
    End Sub

    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' All four navigation buttons come here. The current position is given as Val(CodeBox.Text),
    ''' so an empty or non-numeric box moves from code 0. CodeBox is passed along with the
    ''' direction.
    ''' </summary>
    Private Sub MoveRecord(ByVal direction As NORRARA.Dados.TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276696177), StringResources.GetCachedString(1276644309) & Val(CodeBox.Text), StringResources.GetCachedString(1276644844), CodeBox, direction, String.Empty, False, String.Empty)
    End Sub

    ''' <summary>
    ''' Reads neither argument, which is why Initialize can pass Nothing and SaveButton_Click can
    ''' call it directly. Assigning CodeBox.Text runs CodeBox_TextChanged, which signals its own
    ''' state unless LockButton is checked. Novo is signaled afterwards so it is the state that
    ''' remains.
    ''' </summary>
    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click
        Dim errorMessage As String = String.Empty
        CodeBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276696177), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, errorMessage)
        NORRARA.Visual.Forms.Foco(CodeBox, True, True)
        StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Novo)
    End Sub

    Private Sub SearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643633), CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Registers the window in the main form's menu, then calls Initialize(False), which does
    ''' nothing on a repeat Load.
    ''' </summary>
    Private Sub RecordForm15_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        My.Forms.MainForm.UpdateWindowMenu(Text, Me.Name, False)
        Initialize(False)
    End Sub

    ''' <summary>
    ''' Updates the main form's window menu again, then disposes the form.
    ''' </summary>
    Private Sub RecordForm15_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.UpdateWindowMenu(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Passing reload = True forces the setup to run again even after the first time.
    ''' StatusFlag.Start must come before NewButton_Click, because that call signals the flag.
    ''' </summary>
    Public Sub Initialize(Optional ByVal reload As Boolean = False)
        If reload OrElse Not isInitialized Then
            StatusFlag.Start(New System.Windows.Forms.Control() {CodeBox})
            CodeBox.Configura(NORRARA.Visual.TiposDados.Inteiro, SearchButton, Nothing, 0, False)
            TertiaryCodeBox.Configura(NORRARA.Visual.TiposDados.Inteiro, TertiaryLookup, TertiaryLinkLabel, 0, False)
            PrimaryCodeBox.Configura(NORRARA.Visual.TiposDados.Inteiro, PrimaryLookup, PrimaryLinkLabel, 0, False)
            ' QuaternaryCodeBox is a text box, and it is wired to the Secondary lookup button and
            ' link label, which serve it throughout this form.
            QuaternaryCodeBox.Configura(NORRARA.Visual.TiposDados.Texto, SecondaryLookup, SecondaryLinkLabel, 0, False)
            AmountBox.Configura(NORRARA.Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            ExtraNotesBox.Configura(NORRARA.Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            QuinaryCodeBox.Configura(NORRARA.Visual.TiposDados.Inteiro, QuinaryLookup, QuinaryLinkLabel, 0, False)
            ' Gives the form a fresh code, cleared fields and the Novo state as its starting
            ' point.
            NewButton_Click(Nothing, Nothing)
            isInitialized = True
        End If
    End Sub

    ''' <summary>
    ''' Skipped entirely while LockButton is checked; SaveButton_Click relies on that to keep edits.
    ''' StatusFlag.Disabled stays true while the fields are filled, and the state is then signaled
    ''' explicitly at the end of each branch.
    ''' </summary>
    Private Sub CodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeBox.TextChanged
        Dim rs As NORRARA.Dados.Recordset = Nothing
        If Not LockButton.Checked Then
            StatusFlag.Disabled = True
            Dim errorMessage As String = String.Empty
            ' The query is a cached prefix plus Val(CodeBox.Text). A positive return means a row
            ' was found and the fields are filled from rs.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276516412) & Val(CodeBox.Text), rs, errorMessage, True, String.Empty, False) > 0 Then
                DescriptionBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276516466)))
                NotesBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276644303)))
                ' Any nonzero numeric value checks the box: "1" gives checked and "0" gives
                ' unchecked.
                EnabledCheck.Checked = Not (Val(rs.Value(StringResources.GetCachedString(1276163046))) = 0)
                TertiaryCodeBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276685207)))
                QuinaryCodeBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276685264)))
                QuaternaryCodeBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276684478)))
                PrimaryCodeBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276682506)))
                NotesToggle.Checked = Not (Val(rs.Value(StringResources.GetCachedString(1276516564))) = 0)
                ' Called explicitly because setting Checked to its current value does not raise
                ' CheckedChanged. It must come before ExtraNotesBox.Text is set on the next line,
                ' because unchecking clears that box.
                NotesToggle_CheckedChanged(NotesToggle, New System.EventArgs())
                ' The stored value goes through a NORRARA.Numeros member, called late-bound by a
                ' cached name, then is formatted to two decimals, the same form SaveButton_Click
                ' writes.
                ExtraNotesBox.Text = ReportHelper.FormatTwoDecimalsMasked(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276516398))}, Nothing, Nothing, Nothing)), String.Empty)
                AmountBox.Text = ReportHelper.FormatTwoDecimalsMasked(CStr(NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1277124808))}, Nothing, Nothing, Nothing)), String.Empty)
                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Gravado)
            Else
                ' No row was found, so every field is reset, with EnabledCheck defaulting to True.
                ' Each name handler is called directly, because setting Text to an already-empty
                ' value raises no TextChanged and the name boxes would otherwise keep stale names.
                DescriptionBox.Text = String.Empty
                NotesBox.Text = String.Empty
                EnabledCheck.Checked = True
                TertiaryCodeBox.Text = String.Empty
                TertiaryCodeBox_TextChanged(TertiaryCodeBox, New System.EventArgs())
                QuinaryCodeBox.Text = String.Empty
                ' Passing Nothing works here because the handler reads neither argument.
                QuinaryCodeBox_TextChanged(Nothing, Nothing)
                QuaternaryCodeBox.Text = String.Empty
                QuaternaryCodeBox_TextChanged(QuaternaryCodeBox, New System.EventArgs())
                PrimaryCodeBox.Text = String.Empty
                PrimaryCodeBox_TextChanged(PrimaryCodeBox, New System.EventArgs())
                NotesToggle.Checked = False
                NotesToggle_CheckedChanged(NotesToggle, New System.EventArgs())
                ExtraNotesBox.Text = String.Empty
                AmountBox.Text = String.Empty
                ' Alterado marks the shown values as not matching any stored row.
                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Alterado)
            End If
            rs = Nothing
            StatusFlag.Disabled = False
        End If
    End Sub

    Private Sub AmountBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AmountBox.TextChanged
        ' Turns AmountLabel red when the amount is zero after the same parse, format and parse
        ' steps that save uses; otherwise the label uses the normal menu text color.
        AmountLabel.ForeColor = If(NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(AmountBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), String.Empty), NORRARA.Numeros.TiposNumerosValEx.Padrao) = 0, System.Drawing.Color.Red, System.Drawing.SystemColors.MenuText)
    End Sub

    Private Sub TertiaryCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TertiaryCodeBox.TextChanged
        ' Same rule as the quinary box: a zero Val shows the fixed cached text, and any other
        ' value reads the name from the tertiary table.
        If Val(TertiaryCodeBox.Text) = 0 Then
            TertiaryNameBox.Text = StringResources.GetCachedString(1276644933)
        Else
            TertiaryNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276684513), StringResources.GetCachedString(1276644309) & Val(TertiaryCodeBox.Text), False)
        End If
    End Sub

    Public Sub HandleTertiaryLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles TertiaryLinkLabel.LinkClicked
        Dim result As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
        ' Opens or activates PageEntryForm. Only if that succeeds does it receive the tertiary
        ' code in its CodeBox.
        Dim shown As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.PageEntryForm, False, False, True, True, StringResources.GetCachedString(1276645968), DialogMode.None, result)
        If shown Then
            My.Forms.PageEntryForm.CodeBox.Text = TertiaryCodeBox.Text
        End If
    End Sub

    Private Sub TertiaryLookup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TertiaryLookup.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645968), TertiaryCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub PrimaryCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrimaryCodeBox.TextChanged
        ' A zero Val shows the fixed text; otherwise the name comes from the primary table.
        If Val(PrimaryCodeBox.Text) = 0 Then
            PrimaryNameBox.Text = StringResources.GetCachedString(1276644933)
        Else
            PrimaryNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276644309) & Val(PrimaryCodeBox.Text), False)
        End If
    End Sub

    Public Sub HandlePrimaryLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles PrimaryLinkLabel.LinkClicked
        Dim result As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
        ' Opens or activates RecordEditForm19. Only if that succeeds does it receive the primary
        ' code in its CodeTextBox.
        Dim shown As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm19, False, False, True, True, StringResources.GetCachedString(1276645988), DialogMode.None, result)
        If shown Then
            My.Forms.RecordEditForm19.CodeTextBox.Text = PrimaryCodeBox.Text
        End If
    End Sub

    Private Sub PrimaryLookup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrimaryLookup.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645988), PrimaryCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Public Sub HandleSecondaryLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SecondaryLinkLabel.LinkClicked
        Dim result As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
        ' The Secondary link serves QuaternaryCodeBox: its text is written into
        ' ProductForm.PhoneBox once that form is shown.
        Dim shown As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.None, result)
        If shown Then
            My.Forms.ProductForm.PhoneBox.Text = QuaternaryCodeBox.Text
        End If
    End Sub

    Private Sub SecondaryLookup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondaryLookup.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), QuaternaryCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub QuaternaryCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuaternaryCodeBox.TextChanged
        ' Whitespace-only text counts as empty. The quote doubling and cached fragments match the
        ' existence check in SaveButton_Click, so the name lookup and the validation build the
        ' same criteria.
        If Trim(QuaternaryCodeBox.Text) = String.Empty Then
            SecondaryNameBox.Text = StringResources.GetCachedString(1276644933)
        Else
            SecondaryNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(QuaternaryCodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)
        End If
    End Sub
End Class
